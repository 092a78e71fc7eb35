' Holds one resident's bar, detail and swap fields, plus a lazily created shared instance that
' stands for the resident currently in use. The SetCurrent overloads and ClearCurrent all go
' through Current, whose setter passes the instance to ResidentBar. Data can arrive as a
' four-column resident bar list, as four strings, or as a full resident query row.
' PopulateFromResidentQueryRow fills every field, and BuildResidentQueryRow writes a subset back
' into the same column layout. A changed resident ID clears every other field first, so details
' from the previous resident are not carried over.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls

Public Class clsResident
    Implements RENBEBEX.Classes.Controls.IResidentBarData, ICloneable

    ''' <summary>
    ''' Backing store for Current; it stays Nothing until Current or ClearCurrent creates an
    ''' instance on first use.
    ''' </summary>
    Private Shared m_Current As clsResident

#Region "Enumerations"
    ''' <summary>
    ''' Column positions in the single-row resident bar list read by
    ''' SetResidentBarFields(Table.List); NumFields (4) is the column count.
    ''' </summary>
    Public Enum ResidentBarColumns
        Resident_ID
        Resident_Name
        Resident_AllergyFlag
        Resident_MedicalAlerts
        NumFields
    End Enum
    ''' <summary>
    ''' Positions of the parameters in a resident query response, from the error code at 0 to
    ''' SummaryPerm at 5; NumFields is 6.
    ''' </summary>
    Public Enum ResidentQueryResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        MoreFlag
        ResidentData
        SummaryPerm
        NumFields
    End Enum
    '****** DO NOT CHANGE THIS ENUMERATION'S ORDER *******
    Public Enum enumResidentQueryRow
        ''' <summary>
        ''' Each value is a column index into a resident query row: Resident_ID is 0,
        ''' Resident_GoneFlag is 22, and NumFields (23) sizes the row built in
        ''' BuildResidentQueryRow.
        ''' </summary>
        Resident_ID
        Resident_Name
        Resident_Status
        Resident_Gender
        Resident_DOB_External
        Facility_ID
        Facility_Desc
        Unit_ID
        Unit_Desc
        Room_ID
        Room_Desc
        Bed_ID
        Bed_Desc
        Attending_ID
        Attending_Initials
        Resident_AdmittedOn
        Resident_DischargedOn
        OrderLibrary_ID
        GenderAge
        RoomBed
        Resident_AllergyFlag
        Resident_MedicalAlerts
        Resident_GoneFlag
        NumFields
    End Enum

#End Region


#Region "CurrentResident"
    ''' <summary>
    ''' Switches the current resident by ID only. With no instance yet, Current creates one, which
    ''' also notifies ResidentBar, and then the ID is set. A different ID clears every field before
    ''' the ID is stored. The same ID leaves all loaded data untouched.
    ''' </summary>
    Public Shared Sub SetCurrent(ByVal Resident_ID As String)
        If IsNothing(m_Current) Then
            Current.Resident_ID = Resident_ID
        ElseIf m_Current.Resident_ID <> Resident_ID Then
            m_Current.Clear()
            m_Current.Resident_ID = Resident_ID
        Else
            'do nothing
        End If
    End Sub
    ''' <summary>
    ''' Sets the four bar fields on the current instance; the clear-on-new-ID rule of
    ''' SetResidentBarFields applies.
    ''' </summary>
    Public Shared Sub SetCurrent(ByVal Resident_ID As String, ByVal Resident_Name As String, _
                                 ByVal Resident_AllergyFlag As String, ByVal Resident_MedicalAlerts As String)
        Current.SetResidentBarFields(Resident_ID, Resident_Name, Resident_AllergyFlag, Resident_MedicalAlerts)
    End Sub
    ''' <summary>
    ''' Loads the bar fields from the first row of a resident bar list; Nothing or an empty list
    ''' leaves the current resident as it was.
    ''' </summary>
    Public Shared Sub SetCurrent(ByVal ListResidentBar As Table.List)
        Current.SetResidentBarFields(ListResidentBar)
    End Sub
    ''' <summary>
    ''' With no instance, a new empty one is assigned through Current, which also hands it to
    ''' ResidentBar. Otherwise the existing instance is emptied in place, and ResidentBar keeps the
    ''' same object reference without a new SetCurrentResident call.
    ''' </summary>
    Public Shared Sub ClearCurrent()
        If IsNothing(m_Current) Then
            Current = New clsResident
        Else
            m_Current.Clear()
        End If
    End Sub
    ''' <summary>
    ''' The getter creates the shared resident lazily. It assigns through the property rather than
    ''' m_Current, so the new instance also reaches ResidentBar.SetCurrentResident.
    ''' </summary>
    Public Shared Property Current() As clsResident
        Get
            If IsNothing(m_Current) Then
                clsResident.Current = New clsResident
            End If
            Return m_Current
        End Get
        Set(ByVal Value As clsResident)
            m_Current = Value
            ' Every assignment, including the lazy one in the getter, passes the new instance to
            ' ResidentBar, so the bar is bound to whatever object Current holds.
            Controls.ResidentBar.SetCurrentResident(m_Current)
        End Set
    End Property
#End Region

    '###############
    '* Member Fields
    '***************
    '-ResidentBar Fields
    Public Resident_ID As String = ""
    Public Resident_Name As String = ""
    ''' <summary>
    ''' Stored as an Integer although it arrives as a String; SetResidentBarFields converts it
    ''' through Helper.ConvInt with 0 as the default.
    ''' </summary>
    Public Resident_AllergyFlag As Integer = 0
    Public Resident_MedicalAlerts As String = ""

    '-ResidentInfo Fields
    Public Resident_Gender As String = ""
    Public Resident_DOB_External As String = ""
    Public Facility_Desc As String = ""
    Public Unit_Desc As String = ""
    Public Room_Desc As String = ""
    Public Bed_Desc As String = ""
    ''' <summary>
    ''' Filled from the Attending_Initials column of a resident query row, and written back to that
    ''' column by BuildResidentQueryRow.
    ''' </summary>
    Public Users_Physician_Initials As String = ""
    Public Resident_AdmittedOn As String = ""
    Public Resident_DischargedOn As String = ""

    '(need these IDs for AddAssessment transaction)
    Public Attending_ID As String = ""
    Public Facility_ID As String = ""
    Public Unit_ID As String = ""
    Public Room_ID As String = ""
    Public Bed_ID As String = ""
    Public OrderLibrary_ID As String = ""

    Public Resident_Status As String = ""
    'End-ResidentInfo Fields

    '-Swap Fields
    Public Resident_Swap As String = ""
    Public Swap_Name As String = ""
    Public Swap_URB As String = ""
    Public Facility_Swap As String = ""
    '-End Swap Fields

    'indicates if resident is no longer here and should not be used for transactions
    Public Resident_GoneFlag As String = ""


    ''' <summary>
    ''' Resets every field to its initial value: empty strings, and 0 for the allergy flag. Clone
    ''' copies the same set of fields, so a new field needs adding to both.
    ''' </summary>
    Public Sub Clear()
        Resident_ID = ""
        Resident_Name = ""
        Resident_AllergyFlag = 0
        Resident_MedicalAlerts = ""
        Resident_Gender = ""
        Resident_DOB_External = ""
        Facility_Desc = ""
        Unit_Desc = ""
        Room_Desc = ""
        Bed_Desc = ""
        Users_Physician_Initials = ""
        Resident_AdmittedOn = ""
        Resident_DischargedOn = ""
        Attending_ID = ""
        Facility_ID = ""
        Unit_ID = ""
        Room_ID = ""
        Bed_ID = ""
        OrderLibrary_ID = ""
        Resident_Status = ""
        Resident_GoneFlag = ""

        Resident_Swap = ""
        Swap_Name = ""
        Swap_URB = ""
        Facility_Swap = ""
    End Sub

    ''' <summary>
    ''' Returns a new clsResident with every field copied. All fields are Strings or an Integer, so
    ''' changing the copy does not affect this instance.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim NewObj As New clsResident
        NewObj.Resident_ID = Resident_ID
        NewObj.Resident_Name = Resident_Name
        NewObj.Resident_AllergyFlag = Resident_AllergyFlag
        NewObj.Resident_MedicalAlerts = Resident_MedicalAlerts
        NewObj.Resident_Gender = Resident_Gender
        NewObj.Resident_DOB_External = Resident_DOB_External
        NewObj.Facility_Desc = Facility_Desc
        NewObj.Unit_Desc = Unit_Desc
        NewObj.Room_Desc = Room_Desc
        NewObj.Bed_Desc = Bed_Desc
        NewObj.Users_Physician_Initials = Users_Physician_Initials
        NewObj.Resident_AdmittedOn = Resident_AdmittedOn
        NewObj.Resident_DischargedOn = Resident_DischargedOn
        NewObj.Attending_ID = Attending_ID
        NewObj.Facility_ID = Facility_ID
        NewObj.Unit_ID = Unit_ID
        NewObj.Room_ID = Room_ID
        NewObj.Bed_ID = Bed_ID
        NewObj.OrderLibrary_ID = OrderLibrary_ID
        NewObj.Resident_Status = Resident_Status
        NewObj.Resident_GoneFlag = Resident_GoneFlag
        NewObj.Resident_Swap = Resident_Swap
        NewObj.Swap_Name = Swap_Name
        NewObj.Swap_URB = Swap_URB
        NewObj.Facility_Swap = Facility_Swap
        Return NewObj
    End Function

    '############
    '* Initialize
    '* IN Param: ListResidentBar - Resident Info to populate object
    '*           Must only contain 1 row
    '***************
    Public Sub SetResidentBarFields(ByVal ListResidentBar As Table.List)
        ' Nothing or an empty list is ignored and all fields stay unchanged; only row 0 is read,
        ' whatever the count.
        If IsNothing(ListResidentBar) Then Exit Sub
        If ListResidentBar.Count = 0 Then Exit Sub
        With ListResidentBar(0)
            SetResidentBarFields(.Item(ResidentBarColumns.Resident_ID), _
                                 .Item(ResidentBarColumns.Resident_Name), _
                                 .Item(ResidentBarColumns.Resident_AllergyFlag), _
                                 .Item(ResidentBarColumns.Resident_MedicalAlerts))

        End With
    End Sub

    ''' <summary>
    ''' A changed ID triggers Clear, which drops the detail and swap fields of the previous
    ''' resident. With the same ID, only the name, allergy flag and alerts are refreshed, and
    ''' details loaded earlier stay. For example, two calls for ID "17" keep any facility and room
    ''' fields set between them.
    ''' </summary>
    Public Sub SetResidentBarFields(ByVal Resident_ID As String, ByVal Resident_Name As String, _
                                    ByVal Resident_AllergyFlag As String, _
                                    ByVal Resident_MedicalAlerts As String)
        If Me.Resident_ID <> Resident_ID Then
            Clear()
            Me.Resident_ID = Resident_ID
        End If
        Me.Resident_Name = Resident_Name
        Me.Resident_AllergyFlag = Helper.ConvInt(Resident_AllergyFlag, 0)
        Me.Resident_MedicalAlerts = Resident_MedicalAlerts
    End Sub
    ''' <summary>
    ''' The four getters return the bar fields unchanged to IResidentBarData callers.
    ''' </summary>
    Public Function GetResidentID() As String Implements Controls.IResidentBarData.GetResidentID
        Return Resident_ID
    End Function
    Public Function GetResidentName() As String Implements Controls.IResidentBarData.GetResidentName
        Return Resident_Name
    End Function
    Public Function GetResidentAllergyFlag() As Integer Implements Controls.IResidentBarData.GetResidentAllergyFlag
        Return Resident_AllergyFlag
    End Function
    Public Function GetResidentMedicalAlerts() As String Implements Controls.IResidentBarData.GetResidentMedicalAlerts
        Return Resident_MedicalAlerts
    End Function

    '#######################
    '* Display ResidentInfo
    '***********************
    Public Sub DisplayResidentInfo(ByVal FormCurrent As Form, _
                                   ByVal TabDesired As ResidentInfoTabs) Implements Controls.IResidentBarData.DisplayResidentInfo
        ' The calling form is blocked before the resident form opens: FormLock for a FormExt,
        ' otherwise it is disabled. The Allergy tab opens the allergy list form, and every other
        ' tab opens the details form on that tab.
        If TypeOf (FormCurrent) Is Controls.FormExt Then
            CType(FormCurrent, Controls.FormExt).FormLock()
        Else
            FormCurrent.Enabled = False
        End If
        If TabDesired = ResidentInfoTabs.Allergy Then
            frmResidentAllergyList.DisplayForm(True)
        Else
            frmResidentDetails.DisplayForm(TabDesired)
        End If
    End Sub

    ''' <summary>
    ''' Sets the detail and ID fields with no check of Resident_ID and no Clear, so the caller is
    ''' responsible for having set the matching bar fields.
    ''' </summary>
    Public Sub PopulateOtherFields(ByVal Resident_Gender As String, ByVal Resident_DOB_External As String, _
                          ByVal Facility_Desc As String, ByVal Unit_Desc As String, ByVal Room_Desc As String, ByVal Bed_Desc As String, _
                          ByVal Users_Physician_Initials As String, _
                          ByVal Resident_AdmittedOn As String, ByVal Resident_DischargedOn As String, _
                          ByVal Attending_ID As String, ByVal Facility_ID As String, ByVal Unit_ID As String, ByVal Room_ID As String, _
                          ByVal Bed_ID As String, ByVal OrderLibrary_ID As String, ByVal Resident_Status As String, ByVal Resident_GoneFlag As String)
        Me.Resident_Gender = Resident_Gender
        Me.Resident_DOB_External = Resident_DOB_External
        Me.Facility_Desc = Facility_Desc
        Me.Unit_Desc = Unit_Desc
        Me.Room_Desc = Room_Desc
        Me.Bed_Desc = Bed_Desc
        Me.Users_Physician_Initials = Users_Physician_Initials
        Me.Resident_AdmittedOn = Resident_AdmittedOn
        Me.Resident_DischargedOn = Resident_DischargedOn
        Me.Attending_ID = Attending_ID
        Me.Facility_ID = Facility_ID
        Me.Unit_ID = Unit_ID
        Me.Room_ID = Room_ID
        Me.Bed_ID = Bed_ID
        Me.OrderLibrary_ID = OrderLibrary_ID
        Me.Resident_Status = Resident_Status
        Me.Resident_GoneFlag = Resident_GoneFlag

    End Sub


    '########################
    '* PopulateFromResidentQueryRow
    '*
    '*  IN Params:
    '*          Row: table.Row
    '*               -must have format as specified by Resident Query (see enum enumResidentQueryRow)
    '#########################
    Public Sub PopulateFromResidentQueryRow(ByVal Row As Table.Row)
        ' Clear runs first so that no field survives from earlier data. Resident_ID becomes empty,
        ' so unless the row's ID is also empty, SetResidentBarFields sees a changed ID and clears
        ' once more before storing.
        Clear()
        SetResidentBarFields(Row.Item(enumResidentQueryRow.Resident_ID), _
                             Row.Item(enumResidentQueryRow.Resident_Name), _
                             Row.Item(enumResidentQueryRow.Resident_AllergyFlag), _
                             Row.Item(enumResidentQueryRow.Resident_MedicalAlerts))

        ' The Attending_Initials column feeds Users_Physician_Initials. The argument order must
        ' match PopulateOtherFields' parameters, since all of them are strings and a swap would
        ' compile without error.
        PopulateOtherFields(Row.Item(enumResidentQueryRow.Resident_Gender), _
                            Row.Item(enumResidentQueryRow.Resident_DOB_External), _
                            Row.Item(enumResidentQueryRow.Facility_Desc), _
                            Row.Item(enumResidentQueryRow.Unit_Desc), _
                            Row.Item(enumResidentQueryRow.Room_Desc), _
                            Row.Item(enumResidentQueryRow.Bed_Desc), _
                            Row.Item(enumResidentQueryRow.Attending_Initials), _
                            Row.Item(enumResidentQueryRow.Resident_AdmittedOn), _
                            Row.Item(enumResidentQueryRow.Resident_DischargedOn), _
                            Row.Item(enumResidentQueryRow.Attending_ID), _
                            Row.Item(enumResidentQueryRow.Facility_ID), _
                            Row.Item(enumResidentQueryRow.Unit_ID), _
                            Row.Item(enumResidentQueryRow.Room_ID), _
                            Row.Item(enumResidentQueryRow.Bed_ID), _
                            Row.Item(enumResidentQueryRow.OrderLibrary_ID), _
                            Row.Item(enumResidentQueryRow.Resident_Status), _
                            Row.Item(enumResidentQueryRow.Resident_GoneFlag))

        Resident_Swap = Row.Item(enumResidentQueryRow.Resident_ID)
        ' Builds unit-room-bed text from the descriptions; for example, unit "North", room "12"
        ' and bed "B" give "North-12-B".
        Swap_URB = Row.Item(enumResidentQueryRow.Unit_Desc) & "-" & _
                   Row.Item(enumResidentQueryRow.Room_Desc) & "-" & _
                   Row.Item(enumResidentQueryRow.Bed_Desc)
        Swap_Name = Row.Item(enumResidentQueryRow.Resident_Name)
        Facility_Swap = Row.Item(enumResidentQueryRow.Facility_ID)
    End Sub

    '#########################
    '* BuildResidentQueryRow
    '*
    '* OUT Param: Table.Row
    '*   -Includes enough Data to flow into most other Resident forms
    '#########################
    Public Function BuildResidentQueryRow() As Table.Row
        ' Allocates a row of NumFields (23) columns. It fills the ID, name, demographic, location
        ' description, attending and admit/discharge columns at the same enum positions that
        ' PopulateFromResidentQueryRow reads; the other columns are not set here.
        Dim Row As New Table.Row(enumResidentQueryRow.NumFields)
        Row.Item(enumResidentQueryRow.Resident_ID) = Resident_ID
        Row.Item(enumResidentQueryRow.Resident_Name) = Resident_Name
        Row.Item(enumResidentQueryRow.Resident_Gender) = Resident_Gender
        Row.Item(enumResidentQueryRow.Resident_DOB_External) = Resident_DOB_External
        Row.Item(enumResidentQueryRow.Facility_Desc) = Facility_Desc
        Row.Item(enumResidentQueryRow.Unit_Desc) = Unit_Desc
        Row.Item(enumResidentQueryRow.Room_Desc) = Room_Desc
        Row.Item(enumResidentQueryRow.Bed_Desc) = Bed_Desc
        Row.Item(enumResidentQueryRow.Attending_Initials) = Users_Physician_Initials
        Row.Item(enumResidentQueryRow.Resident_AdmittedOn) = Resident_AdmittedOn
        Row.Item(enumResidentQueryRow.Resident_DischargedOn) = Resident_DischargedOn
        Row.Item(enumResidentQueryRow.Attending_ID) = Attending_ID

        Return Row
    End Function
End Class
