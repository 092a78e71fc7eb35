' Shows the details of one resident insurance record in read-only labels. DisplayForm builds a
' FormOpener, which gets the FormRunner for this form type, registers a callback that copies the
' chosen row into DetailRow, then asks the runner to display the form. PreDisplay fills the labels
' from DetailRow, so the callback must run before PreDisplay. The back button returns to the
' insurance list.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table

Public Class frmInsuranceDetail : Inherits FormExt : Implements _
    IFormPreDisplay, IMenuStandard, IToolbarHome, IToolbarChangeResident

    ''' <summary>
    ''' Set only by FormOpener.OnFormDisplay. A nested class may write this private field.
    ''' </summary>
    Private DetailRow As Row

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Sub PreDisplay() Implements IFormPreDisplay.PreDisplay
        RebuildDetailData(DetailRow)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmInsuranceList.DisplayForm(False)
    End Sub

    Public Shared Sub DisplayForm(ByVal row As Row)
        ' All the work happens in the FormOpener constructor, and the local is not used
        ' afterwards.
        Dim formOpener As New FormOpener(row)
    End Sub

    ''' <summary>
    ''' Keeps the row in a field so that the display callback, which receives only the FormRunner,
    ''' can still reach it.
    ''' </summary>
    Private Class FormOpener

        Private row As Row

        Public Sub New(ByVal row As Row)
            Me.row = row

            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmInsuranceDetail))
            ' The callback is registered before DisplayForm so that it is in place when the runner
            ' displays the form.
            formRunner.SetOnFormDisplay(AddressOf OnFormDisplay)
            formRunner.DisplayForm()
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmInsuranceDetail = formRunner.GetForm

            form.DetailRow = row
        End Sub

    End Class

#Region " Legacy Code "
    ''' <summary>
    ''' The string index is implicitly converted to an integer, so "5" returns "Commercial
    ''' Insurance". A non-numeric string throws InvalidCastException, and a value outside 0 to 18
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Function GetInsuranceTypeDesc(ByVal idx As String) As String

        ' VB sizes this array to 19 slots, 0 through 18. Slot 18 is never assigned, so an index of
        ' 18 returns Nothing.
        Dim insTypeArray(18) As String
        Dim strReturnValue As String


        ' there could be multiple carriers not in this list.

        insTypeArray(0) = "Self Pay"
        insTypeArray(1) = "Workers Comp"
        insTypeArray(2) = "Medicare part B"
        insTypeArray(3) = "Medicaid"
        insTypeArray(4) = "Other Federal Program"
        insTypeArray(5) = "Commercial Insurance"
        insTypeArray(6) = "Blue Cross / Blue Shield"
        insTypeArray(7) = "Champus"
        insTypeArray(8) = "HMO"
        insTypeArray(9) = "Federal Employees Program"
        insTypeArray(10) = "Central Certification"
        insTypeArray(11) = "Self Administered Group"
        insTypeArray(12) = "Family or Friends"
        insTypeArray(13) = "Managed Care (Non-HMO)"
        insTypeArray(14) = "Blue Cross"
        insTypeArray(15) = "Title V"
        insTypeArray(16) = "Veterans Administration"
        insTypeArray(17) = "Other"

        strReturnValue = insTypeArray(idx)

        GetInsuranceTypeDesc = strReturnValue
    End Function
#End Region


    ''' <summary>
    ''' Each member's value is a column position in the row, so the order must match the row's
    ''' column order. For example, Insurance_Type is 16 and NumFields is 19.
    ''' </summary>
    Private Enum enumRow
        Insurance_Desc
        ResidentInsurance_ID
        Resident_ID
        ResidentInsurance_SequenceNumber
        ResidentInsurance_MembershipNum ' number
        ResidentInsurance_MedicalFlag
        Insurance_ID
        ResidentInsurance_PharmFlag
        Partner_Name
        Formulary_ID
        RelationDesc
        ResidentInsuredDesc
        ResidentInsurance_GroupCode
        ResidentInsurance_GroupName
        ResidentInsurance_PlanCode
        ResidentInsurance_PlanName
        Insurance_Type
        ResidentInsurance_StartDate
        ResidentInsurance_ExpirationDate
        NumFields
    End Enum

    ''' <summary>
    ''' Shows 13 of the 19 columns, leaving out IDs, flags and Formulary_ID. Insurance_Type is shown
    ''' raw rather than through GetInsuranceTypeDesc.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Row)
        lblOrderValue.Text = row.Item(enumRow.ResidentInsurance_SequenceNumber)
        lblTypeValue.Text = row.Item(enumRow.Insurance_Type)
        lblCarrierValue.Text = row.Item(enumRow.Insurance_Desc)
        lblPbmValue.Text = row.Item(enumRow.Partner_Name)
        lblNameValue.Text = row.Item(enumRow.ResidentInsuredDesc)
        lblRelatnValue.Text = row.Item(enumRow.RelationDesc)
        lblInsIDValue.Text = row.Item(enumRow.ResidentInsurance_MembershipNum)
        lblPlanValue.Text = row.Item(enumRow.ResidentInsurance_PlanName)
        lblNumValue.Text = row.Item(enumRow.ResidentInsurance_PlanCode)
        lblGrpNoValue.Text = row.Item(enumRow.ResidentInsurance_GroupCode)
        lblGrpNmValue.Text = row.Item(enumRow.ResidentInsurance_GroupName)
        lblStartValue.Text = row.Item(enumRow.ResidentInsurance_StartDate)
        lblExpireValue.Text = row.Item(enumRow.ResidentInsurance_ExpirationDate)
    End Sub


End Class 'frmInsuranceDetail
