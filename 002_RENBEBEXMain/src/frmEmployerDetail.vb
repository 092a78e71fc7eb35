' Shows one employer record as read-only labels plus a notes box, with a Back button that returns
' to the employer list. DisplayForm builds a private FormOpener, which gets the FormRunner for
' this form type, registers a callback and then displays the form. The callback stores the
' caller's row in DetailRow, and PreDisplay copies that row's columns into the controls, so the
' row has to be in place before PreDisplay reads it.
Partial Public Class frmEmployerDetail
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, _
                RENBEBEX.Classes.Menu.IMenuStandard, _
                RENBEBEX.Classes.Toolbar.IToolbarHome, _
                RENBEBEX.Classes.Toolbar.IToolbarChangeResident

    Public Sub New()

        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Shared Sub DisplayForm(ByVal row As RENBEBEX.Classes.Table.Row)
        ' Constructing the opener does all the work, so the instance isn't kept.
        Dim frm As New FormOpener(row)
    End Sub

    Private Class FormOpener
        Dim row As RENBEBEX.Classes.Table.Row
        Public Sub New(ByVal row As RENBEBEX.Classes.Table.Row)
            Me.row = row
            ' The callback is registered before DisplayForm is called, so it is in place when the
            ' runner shows the form.
            Dim frmRunner As Classes.FormRunner = Classes.FormRunner.GetFormRunner(GetType(frmEmployerDetail))
            frmRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            frmRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim frm As frmEmployerDetail
            frm = formRunner.GetForm
            ' Hands over the row captured when the opener was constructed, for PreDisplay to read.
            frm.DetailRow = row
        End Sub

    End Class

#Region "Member data"

    Private DetailRow As RENBEBEX.Classes.Table.Row

    ''' <summary>
    ''' Each member is a column position in the row, counting from 0: for example,
    ''' ResidentEmployer_City is 5, so it reads row(5). NumFields comes out as 19, one past the last
    ''' field.
    ''' </summary>
    Private Enum enumRow
        ResidentEmployer_ID
        ResidentEmployer_Status
        ResidentEmployer_Desc
        ResidentEmployer_Address
        ResidentEmployer_Address2
        ResidentEmployer_City
        ResidentEmployer_State
        ResidentEmployer_ZipCode
        ResidentEmployer_Country
        ResidentEmployer_PhoneNumber
        ResidentEmployer_FaxNumber
        ResidentEmployer_Email
        ResidentEmployer_EmployerID
        ResidentEmployer_JobTitle
        ResidentEmployer_Department
        ResidentEmployer_Division
        ResidentEmployer_StartDate
        ResidentEmployer_EndDate
        ResidentEmployer_Comment

        NumFields
    End Enum
#End Region

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        ' Relies on DetailRow having already been set by the opener's callback.
        RebuildDetailData(DetailRow)
    End Sub

    Private Sub btnBack_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnBack.Click

        ' Locks this form before control passes to the list form.
        FormLock()
        frmEmployerList.DisplayForm(False)
    End Sub

    Private Sub RebuildDetailData(ByVal row As RENBEBEX.Classes.Table.Row)

        ' Column 0, the ID, is not shown on any control; every other field is copied straight into
        ' a label's Text.
        lblStatusValue.Text = row(enumRow.ResidentEmployer_Status)
        lblNameValue.Text = row(enumRow.ResidentEmployer_Desc)
        lblAddressValue.Text = row(enumRow.ResidentEmployer_Address)
        lblAddress2Value.Text = row(enumRow.ResidentEmployer_Address2)
        lblCityValue.Text = row(enumRow.ResidentEmployer_City)
        lblStateValue.Text = row(enumRow.ResidentEmployer_State)
        lblZipValue.Text = row(enumRow.ResidentEmployer_ZipCode)
        lblCountryValue.Text = row(enumRow.ResidentEmployer_Country)
        lblPhoneValue.Text = row(enumRow.ResidentEmployer_PhoneNumber)
        lblFaxValue.Text = row(enumRow.ResidentEmployer_FaxNumber)
        lblEmailValue.Text = row(enumRow.ResidentEmployer_Email)
        lblmpIDValue.Text = row(enumRow.ResidentEmployer_EmployerID)
        lblTitleValue.Text = row(enumRow.ResidentEmployer_JobTitle)
        lblDeptValue.Text = row(enumRow.ResidentEmployer_Department)
        lblDivValue.Text = row(enumRow.ResidentEmployer_Division)
        lblStartDateValue.Text = row(enumRow.ResidentEmployer_StartDate)
        lblEndDateValue.Text = row(enumRow.ResidentEmployer_EndDate)
        txtNotesValue.Text = row(enumRow.ResidentEmployer_Comment)

    End Sub


End Class
