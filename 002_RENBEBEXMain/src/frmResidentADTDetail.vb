' Shows the fields of one resident ADT row on a detail screen. The shared DisplayForm passes the
' row to a FormOpener, which registers a display callback with the FormRunner and then asks it to
' show the form. The callback stores the row on the form. PreDisplay then copies the row's columns
' into the labels, so it depends on that row having been stored first. The Back button returns to
' the ADT list form.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.FormTypes

Public Class frmResidentADTDetail
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements IFormPreDisplay, IMenuStandard, IToolbarHome, IToolbarChangeResident

#Region " Fields "

    Private DetailRow As Table.Row

    ''' <summary>
    ''' Each member is used as a column index into the row, counting from zero, so the order must
    ''' match the row's column layout. NumFields equals 15, the number of columns listed before it.
    ''' </summary>
    Private Enum enumRow
        ResidentADT_ID
        Facility_Desc
        Unit_Desc
        Room_Desc
        Bed_Desc
        Physician
        Notes
        ResidentADT_Type
        Action
        Requester
        ADT_Date
        ADT_ShortDate
        Entry_Date
        ADT_From
        ADT_To
        NumFields
    End Enum

#End Region

#Region " Form "

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Sub DisplayForm(ByVal row As Classes.Table.Row)
        Dim opener As New FormOpener(row)
    End Sub

    ''' <summary>
    ''' Holds the row in a field until the FormRunner callback supplies the form instance, because
    ''' the shared DisplayForm has no form of its own to assign to.
    ''' </summary>
    Private Class FormOpener
        Private row As Table.Row

        Public Sub New(ByVal row As Table.Row)
            Me.row = row
            With FormRunner.GetFormRunner(GetType(frmResidentADTDetail))
                .SetOnFormDisplay(New FormRunnerEvent(AddressOf OnFormDisplay))
                .DisplayForm()
            End With
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            Dim form As frmResidentADTDetail = CType(formRunner.GetForm(), frmResidentADTDetail)
            form.DetailRow = Me.row
        End Sub
    End Class

#End Region

#Region " Detail Data "

    Private Sub RebuildDetailData(ByVal row As Table.Row)
        lblDateValue.Text = row(enumRow.ADT_Date)
        lblActionValue.Text = row(enumRow.Action)
        lblADTFromValue.Text = row(enumRow.ADT_From)
        lblADTToValue.Text = row(enumRow.ADT_To)

        ' Types below 3 label the notes as "Comments:". For example, type 2 gives "Comments:",
        ' while type 3 or higher gives "Reason:".
        Select Case CInt(row(enumRow.ResidentADT_Type))
            Case Is < 3
                lblNotes.Text = "Comments:"
            Case Else
                lblNotes.Text = "Reason:"
        End Select

        lblFacilityValue.Text = row(enumRow.Facility_Desc)
        lblUnitValue.Text = row(enumRow.Unit_Desc)
        lblRoomValue.Text = row(enumRow.Room_Desc)
        lblBedValue.Text = row(enumRow.Bed_Desc)
        lblRequestValue.Text = row(enumRow.Requester)
        lblEntryDateValue.Text = row(enumRow.Entry_Date)
        lblPhysValue.Text = row(enumRow.Physician)
        txtNotesValue.Text = row(enumRow.Notes)
    End Sub

#End Region

#Region " IFormPreDisplay Members "

    Public Sub PreDisplay() Implements Classes.FormTypes.IFormPreDisplay.PreDisplay
        RebuildDetailData(DetailRow)
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmResidentADTList.DisplayForm(False)
    End Sub

#End Region

End Class
