' Shows the current resident's details on a tabbed form. DisplayForm creates an InfoOpener, which
' sets up the FormRunner for this form type and selects the requested tab once the form is
' displayed. PreDisplay sends a ResidentInfoQuery transaction. Its response callback fills the
' labels and the two list boxes and decodes base64 images into the picture boxes. It also removes
' or restores the medical alerts tab depending on whether any alerts came back. The large bitmap
' is kept in a field so the Closed handler can dispose of it along with the small image.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Helper
Imports RENBEBEX.Classes.Table
Imports System.IO

Public Class frmResidentDetails
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.FormTypes.IFormAfterDisplay, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident

#Region "Form Opener"

    ''' <summary>
    ''' Holds the requested tab until the form is displayed, because the tab can only be selected
    ''' once the runner has the form.
    ''' </summary>
    Private Class InfoOpener

        Private TabDesired As ResidentInfoTabs

        Public Sub New(ByVal TabDesired As ResidentInfoTabs)
            Me.TabDesired = TabDesired

            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentDetails))
            runner.SetLastHandler(RENBEBEX.Classes.FormRunner.LastHandler.HideAndShow)
            ' The display callback is registered before DisplayForm so that it is in place when
            ' the form first shows; the delegate keeps this instance, and with it TabDesired,
            ' reachable.
            runner.SetOnFormDisplay(New RENBEBEX.Classes.FormRunnerEvent(AddressOf OnInfoFormDisplay))

            runner.DisplayForm()
        End Sub

        Private Sub OnInfoFormDisplay(ByVal runner As FormRunner)
            With CType(runner.GetForm(), frmResidentDetails)
                ' The enum value is used directly as a tab index, so the order of ResidentInfoTabs
                ' must follow the order of the tab pages.
                .tabControl.SelectedIndex = TabDesired
            End With
        End Sub

    End Class

    Public Shared Sub DisplayForm(ByVal TabDesired As ResidentInfoTabs)
        ' The opener is not stored; everything happens in its constructor and in the callback it
        ' registers.
        Dim opener As New InfoOpener(TabDesired)
    End Sub

#End Region 'Form Opener

#Region "Enumerations"

    ' Response elements
    Private Enum ResidentInfoQueryResponseParams
        ErrorCode
        ErrorText
        SessionStatus
        ResidentData
        ResidentImage
        ResidentImageSmall
        AllergyList
        MedicalAlertList
        NumFields
    End Enum

    ''' <summary>
    ''' Field order of the single resident data row; NumFields (9) matches the field count requested
    ''' for that list.
    ''' </summary>
    Private Enum ResidentDataColumns
        Resident_DOB
        Resident_ID
        Resident_FacilityID
        Facility_Desc
        Unit_Desc
        Resident_AdmittedOn
        Attending
        Renewal
        Insurance_Desc
        NumFields
    End Enum

#End Region ' Enumerations

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lbxAllergies.Columns = New Table.Columns()
        ' The enum value passed to each column selects the row field it shows, and the optional
        ' last argument is a fixed width.
        lbxAllergies.Columns.Add(New Table.ColumnTextSimple("Description", CInt(AllergyListColumns.Allergy_Desc)))
        lbxAllergies.Columns.Add(New Table.ColumnTextSimple("Date", CInt(AllergyListColumns.ResidentClinical_DateIdentified), 70))

        ' Columns.Item is indexed by the enum, which works only because the columns are added in
        ' enum order; Description takes what is left after Date's 70 and 26 for the scroll bar,
        ' e.g. width 240 gives 144.
        lbxAllergies.Columns.Item(AllergyListColumns.Allergy_Desc).ColumnWidth = lbxAllergies.Width - 96 'for scroll bar

        lbxAlerts.Columns = New Table.Columns()
        lbxAlerts.Columns.Add(New ColumnMedicalAlertIcon())
        lbxAlerts.Columns.Add(New Table.ColumnTextSimple("Type", CInt(MedicalAlertListColumns.MedicalAlert_Type_External), 40))
        lbxAlerts.Columns.Add(New Table.ColumnTextSimple("Description", CInt(MedicalAlertListColumns.MedicalAlert_Desc)))
        lbxAlerts.Columns.Add(New Table.ColumnTextSimple("Date", CInt(MedicalAlertListColumns.ResidentMedicalAlert_CreatedOn), 70))

        ' Description is the third column added, matching MedicalAlert_Desc = 2; 159 covers Type
        ' (40), Date (70) and 49 for the icon column and scroll bar.
        lbxAlerts.Columns.Item(MedicalAlertListColumns.MedicalAlert_Desc).ColumnWidth = lbxAlerts.Width - 159 'for scroll bar
    End Sub

#Region "Event Handlers"

    ''' <summary>
    ''' PrepareForTrans here is paired with FinishedTrans on both the error path and the success
    ''' path of the response.
    ''' </summary>
    Private Sub PerformResidentInfoQuery()
        ' Prepare form for trans.
        Me.PrepareForTrans()

        ' Create transaction.
        Dim trans As New Transaction("ResidentInfoQuery", Transaction.API.Resident, 8)
        ' Input slots 3, 6 and 7 match the response positions of ResidentData, AllergyList and
        ' MedicalAlertList, and the field counts 9, 2 and 4 match the NumFields of the three
        ' column enums.
        trans.setParameter(2, clsResident.Current.Resident_ID)
        trans.setParamIn(3, New ParamList(1, 9))
        trans.setParamIn(6, New ParamList(10, 2))
        trans.setParamIn(7, New ParamList(10, 4))

        ' Perform transaction.
        trans.run(Me, AddressOf ResidentInfoQueryResponse)
    End Sub

    Private Sub ResidentInfoQueryResponse(ByVal trans As Transaction)
        ' Any code other than "0" ends the transaction and shows the server text, or a generic
        ' message if that text is empty.
        If trans.getErrorCode() <> "0" Then
            Me.FinishedTrans()
            If trans.getErrorText() <> "" Then
                MsgBox("error: " & trans.getErrorText(), , "Resident Query Error")
            Else
                MsgBox("Resident query failed - unknown error", , "Resident Query Error")
            End If
            Exit Sub
        End If

        Dim listResData As List = DirectCast(trans.getParameter(ResidentInfoQueryResponseParams.ResidentData), List)
        Dim listAllergies As List = DirectCast(trans.getParameter(ResidentInfoQueryResponseParams.AllergyList), List)
        Dim listMedicalAlerts As List = DirectCast(trans.getParameter(ResidentInfoQueryResponseParams.MedicalAlertList), List)

        ' Only the first row of the resident data list is read.
        Dim rowResData As Row = listResData(0)

        Me.PopulateForm(rowResData, listAllergies, listMedicalAlerts)

        ' The small image is decoded only when a large image is present, so an empty large image
        ' hides both.
        If Not trans.getParameter(ResidentInfoQueryResponseParams.ResidentImage).ToString().Equals("") Then

            Dim MemStream As New MemoryStream(Convert.FromBase64String( _
                trans.getParameter(ResidentInfoQueryResponseParams.ResidentImage).ToString() _
            ))

            ' The large bitmap is kept in the bmp field so that it can be disposed of when the
            ' form closes.
            bmp = New Bitmap(MemStream)
            MemStream.Close()

            ' Display image in big box    
            Me.pbxResidentImage.Image = bmp

            'enable view image button
            Me.btnViewImage.Enabled = True

            'Display small image
            MemStream = New MemoryStream(Convert.FromBase64String( _
                trans.getParameter(ResidentInfoQueryResponseParams.ResidentImageSmall).ToString() _
            ))
            Dim bmpSmall As New Bitmap(MemStream)
            MemStream.Close()

            ' Display image in small box
            Me.pctImageSmall.Image = bmpSmall
            Me.pctImageSmall.Visible = True
        Else
            ' Clears any images shown before so that they do not remain for a resident who has no
            ' photo.
            Me.pctImageSmall.Image = Nothing
            Me.pctImageSmall.Visible = False
            Me.pbxResidentImage.Image = Nothing
            Me.btnViewImage.Enabled = False
        End If

        ' With no alerts the tab is removed; when alerts return it is added back only if it is
        ' missing, and Add places it after the existing tabs.
        If listMedicalAlerts.Count = 0 Then
            tabControl.Controls.Remove(Me.tabMedicalAlerts)
        ElseIf Not tabControl.Controls.Contains(Me.tabMedicalAlerts) Then
            tabControl.Controls.Add(Me.tabMedicalAlerts)
        End If

        Me.FinishedTrans()
    End Sub

    Private Sub tabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControl.SelectedIndexChanged
        Dim selectedIndex As Integer = tabControl.SelectedIndex
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.FormLock()
        Me.Close()
    End Sub

#End Region 'Event Handlers

#Region "Implements IFormPreDisplay"

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        PerformResidentInfoQuery()
    End Sub

#End Region

#Region "Implements IFormAfterDisplay"
    'Needed to set focus for ALERT 1024
    Public Sub AfterDisplay() Implements RENBEBEX.Classes.FormTypes.IFormAfterDisplay.AfterDisplay
        Me.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' The system ID comes from the current resident rather than from the row; every other label
    ''' takes its value from the row by its column enum.
    ''' </summary>
    Private Sub PopulateForm(ByVal resData As Row, ByVal listAllergies As List, ByVal listMedicalAlerts As List)

        Me.lblDOBValue.Text = resData(ResidentDataColumns.Resident_DOB)
        Me.lblSysIDValue.Text = clsResident.Current.Resident_ID
        Me.lblFacilityValue.Text = resData(ResidentDataColumns.Facility_Desc)
        Me.lblFacilityIDValue.Text = resData(ResidentDataColumns.Resident_FacilityID)
        Me.lblUnitValue.Text = resData(ResidentDataColumns.Unit_Desc)
        Me.lblAdmissionValue.Text = resData(ResidentDataColumns.Resident_AdmittedOn)
        Me.lblPhysicianValue.Text = resData(ResidentDataColumns.Attending)
        Me.lblInsuranceValue.Text = resData(ResidentDataColumns.Insurance_Desc)
        Me.lblRenewalValue.Text = resData(ResidentDataColumns.Renewal)

        Me.lbxAllergies.List = listAllergies
        Me.lbxAlerts.List = listMedicalAlerts

    End Sub

    Private Enum AllergyListColumns
        Allergy_Desc
        ResidentClinical_DateIdentified
        NumFields
    End Enum

    Private Enum MedicalAlertListColumns
        MedicalAlert_IconName
        MedicalAlert_Type_External
        MedicalAlert_Desc
        ResidentMedicalAlert_CreatedOn
        NumFields
    End Enum

    Private Sub btnViewImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewImage.Click

        'Next line added to handle a label change
        If btnViewImage.Text = "Large Image" Then
            btnViewImage.Text = "Hide Image"
            Me.pnlResidentImage.Show()
            Me.pnlResidentImage.BringToFront()
        Else
            btnViewImage.Text = "Large Image"
            Me.pnlResidentImage.SendToBack()
            Me.pnlResidentImage.Hide()
        End If

    End Sub

    Private bmp As Bitmap

    Private Class ColumnMedicalAlertIcon
        Inherits RENBEBEX.Classes.Table.ColumnImageSimple

        ''' <summary>
        ''' Reads the icon name stored in the row for this cell and fetches its 15x15 bitmap, using
        ''' the helper's transparent color.
        ''' </summary>
        Protected Overrides Function GetImage(ByVal DrawState As IColumnDrawState) As Bitmap
            Dim iconDesc As String = RetrieveExternal(DrawState)

            Return RENBEBEX.Classes.MedicalAlert2.GetBitmap(iconDesc, "15x15", True, RENBEBEX.Classes.Helper.ColorTransparent)
        End Function
    End Class

    Private Sub frmResidentDetails_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' pbxResidentImage shows the same object as bmp, so disposing of bmp covers the large
        ' picture box as well.
        If Not IsNothing(bmp) Then
            bmp.Dispose()
        End If
        If Not IsNothing(pctImageSmall.Image) Then
            pctImageSmall.Image.Dispose()
        End If
    End Sub

End Class
