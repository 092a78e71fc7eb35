' Keeps one clsUnitShift per facility ID in a shared cache and delivers its facility, unit-shift,
' unit, shift and question lists to a caller's callback. The server is queried only when that
' facility's data has not yet been read. GetUnitShift finds or creates the cache entry, then
' ValidateData either calls back at once or runs the "ResidentCNASetUnitRead" transaction. The
' nested ResponseHandler keeps the target object and invoker together so the response can fill the
' lists, set DataRead, end the form's transaction state and then call back.
Option Strict On
Option Explicit On 

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes.Comm

Public Class clsFacility
    ''' <summary>
    ''' Entries are added and never removed here, so a facility whose data has been read is served
    ''' from memory on every later call.
    ''' </summary>
    Private Shared UnitShifts As New Dictionary(Of Long, clsUnitShift)

    Public Shared Sub GetUnitShift(Facility_ID As Long, OnDataInvoke As UnitShiftInvoker)
        Dim UnitShift As clsUnitShift

        If UnitShifts.ContainsKey(Facility_ID) Then
            UnitShift = UnitShifts(Facility_ID)
        Else
            SyncLock UnitShifts
                ' Checked again inside the lock so two callers asking for the same new ID at once
                ' end up sharing one object instead of each creating one.
                If UnitShifts.ContainsKey(Facility_ID) Then
                    UnitShift = UnitShifts(Facility_ID)
                Else
                    UnitShift = New clsUnitShift(Facility_ID)
                    UnitShifts(Facility_ID) = UnitShift
                End If
            End SyncLock
        End If

        ' Runs outside the lock, so a query for one facility does not block lookups for others.
        UnitShift.ValidateData(OnDataInvoke)
    End Sub
End Class

Public Class UnitShiftInvoker
    Inherits Classes.Event.EventInvoker
    Dim Callback As UnitShiftEvent
    Public UnitShift As clsUnitShift

    Public Sub New(form As System.Windows.Forms.Form, Callback As UnitShiftEvent)
        MyBase.New(form)
        Me.Callback = Callback
    End Sub

    ''' <summary>
    ''' Stores the shift before calling back so CallbackInvoker, which gets no shift argument, can
    ''' pass the same object.
    ''' </summary>
    Public Overloads Sub Invoke(UnitShift As clsUnitShift)
        Me.UnitShift = UnitShift
        Callback.Invoke(Me.UnitShift)
    End Sub

    Protected Overloads Overrides Sub CallbackInvoker(senders As Object, e As EventArgs)
        Callback.Invoke(UnitShift)
    End Sub
End Class


Public Class clsUnitShift
    Public Facility_ID As Long
    ''' <summary>
    ''' Set to True only after a successful response; after an error it stays False and the next
    ''' ValidateData queries again.
    ''' </summary>
    Private DataRead As Boolean = False
    ''' <summary>
    ''' Each size equals the second ParamList argument registered for the same list in
    ''' PerformUnitShiftQuery; these empty lists are replaced once a response arrives.
    ''' </summary>
    Public FacilityList As New List(2)
    Public UnitShiftList As New List(6)
    Public UnitList As New List(6)
    Public ShiftList As New List(5)
    Public QuestionList As New List(2)

    Public Sub New(Facility_ID As Long)
        Me.Facility_ID = Facility_ID
    End Sub

    ''' <summary>
    ''' When data is already read the callback runs inside this call; otherwise it runs only when
    ''' the query response is handled.
    ''' </summary>
    Public Sub ValidateData(OnDataInvoke As UnitShiftInvoker)
        If DataRead Then
            OnDataInvoke.Invoke(Me)
        Else
            PerformUnitShiftQuery(OnDataInvoke)
        End If
    End Sub

    Private Class ResponseHandler
        Private UnitShift As clsUnitShift
        Private OnDataInvoke As UnitShiftInvoker

        Public Sub New(UnitShift As clsUnitShift, OnDataInvoke As UnitShiftInvoker)
            Me.UnitShift = UnitShift
            Me.OnDataInvoke = OnDataInvoke
        End Sub

        Public Sub UnitShiftQueryResponse(trans As Comm.Transaction)
            Dim form As Controls.FormExt = Nothing

            ' form stays Nothing unless the invoker's form is a FormExt, in which case
            ' FinishedTrans is skipped below.
            If Not IsNothing(OnDataInvoke.form) And TypeOf OnDataInvoke.form Is Controls.FormExt Then
                form = CType(OnDataInvoke.form, Controls.FormExt)
            End If

            ' Any code other than "0" shows a message and returns without calling back, so
            ' DataRead stays False.
            If trans.getErrorCode <> "0" Then
                If trans.getErrorText <> "" Then
                    MsgBox("SetUnitRead query failed - error was: " + trans.getErrorText)
                Else
                    MsgBox("SetUnitRead query failed - unknown error")
                End If

                If Not IsNothing(form) Then form.FinishedTrans()

                Return
            End If

            ' Parameter slots 3 to 6 are the ones registered with setParamIn in
            ' PerformUnitShiftQuery.
            UnitShift.FacilityList = CType(trans.getParameter(3), List)
            UnitShift.UnitShiftList = CType(trans.getParameter(4), List)
            UnitShift.ShiftList = CType(trans.getParameter(5), List)
            UnitShift.QuestionList = CType(trans.getParameter(6), List)
            ' UnitList is not returned by the server; it is derived from column 0 of
            ' UnitShiftList.
            UnitShift.UnitList = CType(clsCNAHelper.GetDistinctItemList(UnitShift.UnitShiftList, 0, "-1"), List)

            ' Set before the callback so a callback that asks for this facility again is served
            ' from the cache.
            UnitShift.DataRead = True

            If Not IsNothing(form) Then form.FinishedTrans()

            OnDataInvoke.Invoke(UnitShift)
        End Sub
    End Class

#Region " Queries "
    Private Sub PerformUnitShiftQuery(OnDataInvoke As UnitShiftInvoker)
        Dim handler As New ResponseHandler(Me, OnDataInvoke)

        Dim trans As New Transaction("ResidentCNASetUnitRead", 1, 2)
        Dim form As Controls.FormExt = Nothing

        If TypeOf OnDataInvoke.form Is Controls.FormExt Then
            form = CType(OnDataInvoke.form, Controls.FormExt)
            form.PrepareForTrans()
        End If

        ' A Facility_ID of -1 sends an empty string in parameter 2 instead of the ID.
        If Facility_ID <> -1 Then
            trans.setParameter(2, Facility_ID)
        Else
            trans.setParameter(2, "")
        End If

        'FacilityList Response
        trans.setParamIn(3, New ParamList(50, 2))
        'UnitShiftList Response
        trans.setParamIn(4, New ParamList(50, 6))
        'ShiftList Response
        trans.setParamIn(5, New ParamList(50, 5))
        'QuestionList Response
        trans.setParamIn(6, New ParamList(50, 2))

        ' form is Nothing here when the invoker's form is not a FormExt.
        trans.run(CType(form, Classes.Controls.FormExt), AddressOf handler.UnitShiftQueryResponse)
    End Sub
#End Region
End Class
