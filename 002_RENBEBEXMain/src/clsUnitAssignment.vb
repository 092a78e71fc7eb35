' Loads facility, unit and shift lists for CNA unit assignment through a server transaction and
' stores them in Session. Every Init overload leads to PerformSetUnitReadQuery, which sends the
' request and hands the reply to SetUnitReadQueryResponse. All state is Shared, so a ParentForm or
' FormRunnerNext set by one Init call stays for later calls. Three of the four Init overloads set
' TransFinished to False. The response handler sets it to True on error as well as on success.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls

Public Class clsUnitAssignment

    Private Shared lstFacility As Table.List
    Private Shared lstShift As Table.List
    Private Shared lstUnit As Table.List
    Private Shared ParentForm As FormExt
    Private Shared FormRunnerNext As FormRunner
    Private Shared FormRunnerNextNext As FormRunner

    Public Shared TransFinished As Boolean

    ''' <summary>
    ''' Positions of the response parameters; FacilityData, UnitData and ShiftData (3, 4, 5) are the
    ''' same slots that PerformSetUnitReadQuery fills with setParamIn.
    ''' </summary>
    Public Enum FacilityUnitResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        FacilityData
        UnitData
        ShiftData
        QuestionData
        NumFields
    End Enum

    Public Enum FacilityListColumns
        FacilityID
        FacilityDesc
        NumFields
    End Enum

    Public Enum UnitListColumns
        UnitID
        UnitDesc
        UnitCode
        Shift_ID
        CNAGroupConfig_ID
        CNAGroupConfig_NumGroups
        NumFields
    End Enum

    Public Enum ShiftListColumns
        Shift_ID
        Shift_Description
        Shift_TimeFrame
        Shift_StartTime
        Shift_EndTime
        NumFields
    End Enum

    Public Enum QuestionListColumns
        CNAQuestion_Code
        CNAQuestion_Name
        NumFields
    End Enum

#Region "Get Lists"


    Public Shared Sub Init()
        TransFinished = False
        PerformSetUnitReadQuery()
    End Sub

    Public Shared Sub Init(ByVal Frm As FormExt)
        TransFinished = False
        ' Passing Nothing leaves any earlier ParentForm in place.
        If Not IsNothing(Frm) Then ParentForm = Frm
        PerformSetUnitReadQuery()
    End Sub

    Public Shared Sub Init(ByVal FRunner As FormRunner, ByVal FRunnerNext As FormRunner)
        ' Stores both runners. A non-Nothing FormRunnerNext makes the response handler open
        ' frmSelectAssignment.
        FormRunnerNext = FRunner
        FormRunnerNextNext = FRunnerNext
        PerformSetUnitReadQuery()
    End Sub

    Public Shared Sub Init(ByVal Facility_ID As String)
        TransFinished = False
        PerformSetUnitReadQuery(Facility_ID)
    End Sub

    ''' <summary>
    ''' Facility_ID "-1" is the no-filter default and is sent as an empty string; any other value
    ''' goes into parameter 2 as the facility filter. With a ParentForm, the form is prepared before
    ''' the run and the run is tied to it.
    ''' </summary>
    Private Shared Sub PerformSetUnitReadQuery(Optional ByVal Facility_ID As String = "-1")
        If Not IsNothing(ParentForm) Then
            ParentForm.PrepareForTrans()
        End If
        Dim Trans As New Comm.Transaction("ResidentCNASetUnitRead", 1, 2)
        If Facility_ID <> "-1" Then
            Trans.setParameter(2, Facility_ID) 'CNA Facility Filter
        Else
            Trans.setParameter(2, "")
        End If
        Trans.setParamIn(3, New Comm.ParamList(50, FacilityListColumns.NumFields)) 'Facilities
        Trans.setParamIn(4, New Comm.ParamList(50, UnitListColumns.NumFields)) 'Units
        Trans.setParamIn(5, New Comm.ParamList(50, ShiftListColumns.NumFields)) 'Shifts
        If Not IsNothing(ParentForm) Then
            Trans.run(ParentForm, AddressOf SetUnitReadQueryResponse)
        Else
            Trans.run(AddressOf SetUnitReadQueryResponse)
        End If
    End Sub


    Private Shared Sub SetUnitReadQueryResponse(ByVal trans As Comm.Transaction)
        ' Any error code other than "0" finishes the form's transaction and shows the server text
        ' or a generic message. It then returns with the Session lists unchanged.
        If trans.getErrorCode <> "0" Then
            If Not IsNothing(ParentForm) Then
                ParentForm.FinishedTrans()
            End If
            If trans.getErrorText <> "" Then
                MsgBox("SetUnitRead query failed - error was: " & trans.getErrorText)
            Else
                MsgBox("SetUnitRead query failed - unknown error")
            End If
            TransFinished = True
            Exit Sub
        End If

        Session.FacilityList = trans.getParameter(FacilityUnitResponseParams.FacilityData)
        Session.UnitShiftList = trans.getParameter(FacilityUnitResponseParams.UnitData)
        Session.ShiftList = trans.getParameter(FacilityUnitResponseParams.ShiftData)
        If Not IsNothing(ParentForm) Then
            ParentForm.FinishedTrans()
        End If
        ' UnitList is derived from UnitShiftList by GetDistinctItemList on the UnitID column. This
        ' runs after the three raw lists are stored.
        Session.UnitList = clsCNAHelper.GetDistinctItemList(Session.UnitShiftList, clsUnitAssignment.UnitListColumns.UnitID, "-1")
        TransFinished = True
        If Not IsNothing(FormRunnerNext) Then
            frmSelectAssignment.DisplayForm()
        End If
    End Sub

    Private Shared Function ExtractList(ByVal ConsolidatedList As Classes.Table.List, ByVal ListName As String, Optional ByVal Key As String = "0")
        Dim I, II As Integer
        Dim lst, lstTemp As Table.List
        Select Case ListName
            Case "Distinct"
                ' Distinct works on a copy, so ConsolidatedList itself is unchanged.
                lst = New Table.List(ConsolidatedList.iNumColumns)
                lst.AddRange(ConsolidatedList)
                Dim RowCount As Integer = lst.Count
                Dim QuestionCode() As String
                Dim PrevQuestionCode() As String
                Dim strQuestion, strPrevQuestion As String
                ' The loop walks backwards, so RemoveAt never shifts a row that has not been
                ' visited yet. Only neighbouring rows are compared, so a repeated key is removed
                ' only when it sits next to its match; for example, keys A, A, B become A, B.
                For I = RowCount - 1 To 1 Step -1
                    strQuestion = lst(I).ToString
                    strPrevQuestion = lst(I - 1).ToString
                    QuestionCode = strQuestion.Split(",")
                    PrevQuestionCode = strPrevQuestion.Split(",")
                    If QuestionCode(Key) = PrevQuestionCode(Key) Then
                        lst.RemoveAt(I)
                    End If
                Next
                Return lst

            Case "Unit"
                lstTemp = New Table.List(ConsolidatedList.iNumColumns)
                If ConsolidatedList.Count = 0 Then
                    lstTemp.Clear()
                Else
                    Dim TotalRows As Integer = ConsolidatedList.Count - 1
                    ' Rows are kept when column 0 equals Key. An empty input, or a Key that
                    ' compares as a string no greater than "0", gives an empty list.
                    If Key > "0" Then
                        For I = 0 To TotalRows
                            Dim Row As Table.Row = ConsolidatedList(I)
                            If Row.Item(0) = Key Then
                                lstTemp.Add(Row)
                            End If
                        Next
                    Else
                        lstTemp.Clear()

                    End If
                End If
                Return lstTemp
            Case "Assignment"
            Case "Shift"

        End Select
        Return Nothing
    End Function

#End Region


End Class
