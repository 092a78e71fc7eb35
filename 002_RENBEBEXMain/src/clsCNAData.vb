' Holds the current selection for documentation: resident, category, question and data point, plus
' shift and panel context. Clear resets every selection for a new entry but reloads the shift ID
' and the include-all-days flag from Session, so those two follow the session instead of being
' emptied.
Imports RENBEBEX.Classes

Public Class clsCNAData
    Public Shift_ID As String                   '20.14.05.013
    Public IncludeAllDaysFlag As Boolean        '20.14.05.013
    Public Resident_ID As String
    Public Resident_LOA As Boolean
    Public CNACategory_Code As String
    Public CNAQuestion_Code As String
    Public CNADataPoint_Code As String          '20.12.06.032
    Public CNADataPoint_AnswerType As String    '20.09.04.001
    Public CNADataPoint_SubAnswerType As String '20.12.12.012
    Public CNADataPoint_ActivationType As String
    Public Shift_StartTime As String            '20.09.04.001
    Public FormModuleQuit As Type
    Public PanelID As Integer = 0               '20.16.04.005
    Public listUpdatedQuestionCollection As New Table.List(1)           '20.12.08.008

#Region "Routines"

    Public Sub Clear()
        Shift_ID = Session.Shift_ID     '20.14.05.013
        IncludeAllDaysFlag = Session.CNAIncludeAllDaysFlag      '20.14.05.013
        'Reset CNA-related values
        Resident_ID = Nothing

        Resident_LOA = False            '20.14.02.025

        'Category-related
        CNACategory_Code = Nothing

        'Question-related
        CNAQuestion_Code = Nothing

        CNADataPoint_Code = Nothing                         '20.12.06.032
        CNADataPoint_AnswerType = Nothing                   '20.09.04.001
        CNADataPoint_SubAnswerType = Nothing                   '20.14.10.004
        CNADataPoint_ActivationType = Nothing
        ' Reset to an empty string, unlike the code fields above, which become Nothing.
        Shift_StartTime = ""                                '20.09.07.009
        PanelID = 0                                         '20.16.04.005

        '20.12.08.008
        listUpdatedQuestionCollection.Clear()

    End Sub

#End Region

End Class
