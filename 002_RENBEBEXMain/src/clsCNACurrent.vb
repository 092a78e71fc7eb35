' Holds shared state for the resident documentation entry in progress and applies auto-answer
' rules to it. DataPointList, DataPointAnswerList and AutoAnswerList must be loaded before
' ProcessAutoAnswer runs, because it searches them through clsCNAHelper. Answers it derives go
' into ResidentCNACurrentAnswerCollection, keyed by data point code. ClearSelections resets that
' collection between entries. Every member is Shared, so all callers read and change the same
' values.
Imports RENBEBEX.Classes

Public Class clsCNACurrent
    Public Shared ResidentInstructionTrigger As Boolean = False

    ''' <summary>
    ''' Maps a data point code to its answer: one answer code for radio-button points, or answer
    ''' codes joined with "^" for checkbox-list points, as ProcessAutoAnswer builds them.
    ''' </summary>
    Public Shared ResidentCNACurrentAnswerCollection As New Hashtable

    Public Shared ResidentQuestionCode As String

    Public Shared ResidentDocWindowList As RENBEBEX.Classes.Table.List

    Public Shared DataPointList As RENBEBEX.Classes.Table.List
    Public Shared DataPointAnswerList As RENBEBEX.Classes.Table.List
    Public Shared AutoAnswerList As RENBEBEX.Classes.Table.List
    Public Shared ResidentDocWindowTrigger As String

    Public Shared ResidentCNADocWindowIDSelection As String = ""
    Public Shared ResidentCNADocWindowDateSelection As String = ""
    Public Shared ResidentCNADocWindowTimeSelection As String = ""                                                                    '20.14.10.001

    ''' <summary>
    ''' Paging values for the resident log list; nothing in this class reads them.
    ''' </summary>
    Public Shared CNALog_PageLength As Integer = 50
    Public Shared CNALog_lbxResidentIndex As Integer = -5
    Public Shared CNALog_ResidentListPageIndex As Integer = 0

    Public Shared ResidentCNADocNotPerformedAnswer_Code As String = ""        '20.12.08.014
    Public Shared ResidentCNADocNotPerformedAnswer_Desc As String = ""        '20.12.08.014


    ''' <summary>
    ''' Always empties the answer collection and the instruction trigger. The flag then picks
    ''' exactly one of two further resets, so passing False keeps the not-performed code and
    ''' description but clears the documentation window ID, date and time.
    ''' </summary>
    Public Shared Sub ClearSelections(Optional ByVal isClearNotPerformed As Boolean = True)
        'Clear out data collections
        clsCNACurrent.ResidentCNACurrentAnswerCollection.Clear()

        'Reset instruction trigger
        clsCNACurrent.ResidentInstructionTrigger = False

        'Clear Not Performed Selection if document passes due-date
        If isClearNotPerformed Then
            clsCNACurrent.ResidentCNADocNotPerformedAnswer_Code = ""      '20.12.08.014
            clsCNACurrent.ResidentCNADocNotPerformedAnswer_Desc = ""      '20.12.08.014
        Else
            clsCNACurrent.ResidentCNADocWindowDateSelection = ""                                                                      '20.14.10.001
            clsCNACurrent.ResidentCNADocWindowTimeSelection = ""                                                                      '20.14.10.001
            clsCNACurrent.ResidentCNADocWindowIDSelection = ""
        End If

    End Sub

    ''' <summary>
    ''' Applies the auto-answer rules fired by one answer on one data point. Each matching rule
    ''' names a target data point and answer, and the pair is written only if it exists in
    ''' DataPointAnswerList. Existing answers are never overwritten: a radio target that already has
    ''' an answer is left alone, and a checkbox target only gains codes it lacks. Targets whose
    ''' answer type is neither "1" nor "2" are ignored.
    ''' </summary>
    Public Shared Sub ProcessAutoAnswer(ByVal CNADataPoint_Code As String, _
                                         ByVal AnswerType As String, _
                                         ByVal AnswerCode As String, _
                                            Optional ByVal CheckboxValue As String = "")

        Dim AutoAnswerListTemp As New Table.List(clsCNAHelper.enumCNAAutoAnswerRow.NumFields)
        ' Keeps the rules whose trigger data point and trigger answer match; a non-blank
        ' CheckboxValue must also match the trigger checkbox column. ExtractList returns an empty
        ' list when the data point code is not a positive integer, so no rule is applied then.
        AutoAnswerListTemp = DirectCast(clsCNAHelper.ExtractList(AutoAnswerList, CNADataPoint_Code, clsCNAHelper.enumCNAAutoAnswerRow.CNADataPoint_Code_Trigger, AnswerCode, clsCNAHelper.enumCNAAutoAnswerRow.CNADataPointAnswer_Code_Trigger, CheckboxValue), Table.List)

        Dim DataPoint_Code_Target As String
        Dim AnswerCode_Answer As String
        Dim AnswerType_Target As String
        Dim DataPointAnswer_Code As String
        Dim IsChecked As Boolean

        Dim TargetValUpdate As String
        Dim TargetValSplit As String()
        Dim TargetValIndex As Integer
        Dim TargetValSearchOK As Boolean


        For Each rowTemp As RENBEBEX.Classes.Table.Row In AutoAnswerListTemp

            DataPoint_Code_Target = rowTemp(clsCNAHelper.enumCNAAutoAnswerRow.CNADataPoint_Code_Target)
            AnswerCode_Answer = rowTemp(clsCNAHelper.enumCNAAutoAnswerRow.CNADataPointAnswer_Code_Target)

            'Get Answer Type
            AnswerType_Target = clsCNAHelper.GetAnswerDesc(DataPointList, DataPoint_Code_Target, clsCNAHelper.enumCNADataPointRow.CNADataPoint_Code, _
                                                                                                    clsCNAHelper.enumCNADataPointRow.CNADataPoint_AnswerType)

            ' The answer type comes from the answer-type column of DataPointList; an unknown
            ' target gives "", which matches no case.
            Select Case AnswerType_Target

                Case "1"     'Radio Button
                    'Check for duplicate entry to prevent error
                    If Not ResidentCNACurrentAnswerCollection.ContainsKey(DataPoint_Code_Target) Then                   '20.12.05.028 - may not need this since its previously validating the entries

                        'Validate hit
                        If clsCNAHelper.SearchList(DataPointAnswerList, DataPoint_Code_Target, clsCNAHelper.enumCNADataPointAnswerRow.CNADataPoint_Code, _
                                                    AnswerCode_Answer, clsCNAHelper.enumCNADataPointAnswerRow.CNADataPointAnswer_Code) >= 0 Then                          '20.12.06.032

                            'Add to ResidentCNACurrentAnswerCollection
                            ResidentCNACurrentAnswerCollection.Add(DataPoint_Code_Target, AnswerCode_Answer)
                        End If
                    End If

                Case "2"   'Checkbox List
                    ' Gathers every matched rule aimed at this same target so its checked answers
                    ' merge in one pass. The outer loop reaches this target once for each such
                    ' rule, and the duplicate check below keeps repeats out.
                    Dim AutoAnswerListTargetDP As New Table.List(clsCNAHelper.enumCNAAutoAnswerRow.NumFields)

                    'Extract DP
                    AutoAnswerListTargetDP = DirectCast(clsCNAHelper.ExtractList(AutoAnswerListTemp, DataPoint_Code_Target, clsCNAHelper.enumCNAAutoAnswerRow.CNADataPoint_Code_Target), Table.List)

                    For Each rowTempAnswer As RENBEBEX.Classes.Table.Row In AutoAnswerListTargetDP

                        DataPointAnswer_Code = rowTempAnswer(clsCNAHelper.enumCNAAutoAnswerRow.CNADataPointAnswer_Code_Target)
                        ' The target checkbox column is converted to Boolean; only rules that mark
                        ' the answer as checked add it.
                        IsChecked = rowTempAnswer(clsCNAHelper.enumCNAAutoAnswerRow.CNADataPointAnswer_CheckboxValue_Target)

                        If IsChecked And clsCNAHelper.SearchList(DataPointAnswerList, DataPoint_Code_Target, clsCNAHelper.enumCNADataPointAnswerRow.CNADataPoint_Code, _
                                                                    DataPointAnswer_Code, clsCNAHelper.enumCNADataPointAnswerRow.CNADataPointAnswer_Code) >= 0 Then          '20.14.02.025

                            'Check for duplicate entry to prevent error
                            If Not ResidentCNACurrentAnswerCollection.ContainsKey(DataPoint_Code_Target) Then                   '20.12.05.028 - may not need this since its previously validating the entries
                                ResidentCNACurrentAnswerCollection.Add(DataPoint_Code_Target, rowTempAnswer(clsCNAHelper.enumCNAAutoAnswerRow.CNADataPointAnswer_Code_Target))
                            Else
                                ' Appends the code to the stored "^"-joined list unless it is
                                ' already there. For example, a stored "12" plus rule answers 12
                                ' and 15 gives "12^15", and a second pass leaves it unchanged.
                                TargetValUpdate = ResidentCNACurrentAnswerCollection.Item(DataPoint_Code_Target).ToString
                                TargetValSplit = TargetValUpdate.Split("^")
                                TargetValSearchOK = False

                                For TargetValIndex = TargetValSplit.Length - 1 To 0 Step -1
                                    If TargetValSplit(TargetValIndex) = DataPointAnswer_Code Then   '20.14.09.018
                                        TargetValSearchOK = True
                                        Exit For
                                    End If
                                Next
                                If TargetValSearchOK = False Then
                                    TargetValUpdate = TargetValUpdate & "^" & DataPointAnswer_Code
                                    ResidentCNACurrentAnswerCollection.Item(DataPoint_Code_Target) = TargetValUpdate
                                End If
                            End If
                        End If
                    Next
            End Select
        Next

    End Sub

End Class
