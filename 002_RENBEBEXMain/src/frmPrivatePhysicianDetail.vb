' Shows a read-only detail view of one private physician row. A caller passes the row to the
' shared DisplayForm, which builds a FormOpener; the opener gets the form runner for this form
' type, registers a display callback and asks the runner to show the form. The callback stores the
' row in DetailRow, and PreDisplay then copies each column into its label. The callback must
' therefore run before PreDisplay, or RebuildDetailData would receive Nothing. The back button
' locks this form and returns to the physician list.
Partial Public Class frmPrivatePhysicianDetail
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay, RENBEBEX.Classes.Menu.IMenuStandard, RENBEBEX.Classes.Toolbar.IToolbarHome, RENBEBEX.Classes.Toolbar.IToolbarChangeResident


#Region " Constructor "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region " Fields "

    ''' <summary>
    ''' Set only by FormOpener's display callback and read by PreDisplay.
    ''' </summary>
    Private DetailRow As Classes.Table.Row

    ''' <summary>
    ''' Column positions in the detail row, so the row's column order must match these values; for
    ''' example, Users_PhoneNumber reads column 3. NumFields follows Users_Country and so equals 17.
    ''' </summary>
    Private Enum enumRow
        Name = 0
        Type = 1
        Specialty = 2
        Users_PhoneNumber = 3
        Users_FaxNumber = 4
        Users_PrefixName = 5
        Users_FirstName = 6
        Users_MiddleName = 7
        Users_LastName = 8
        Users_SuffixName = 9
        Users_Title = 10
        Users_Address = 11
        Users_Address2 = 12
        Users_City = 13
        Users_State = 14
        Users_ZipCode = 15
        Users_Country = 16
        NumFields
    End Enum

#End Region

#Region " Private Class FormOpener "

    Private Class FormOpener

        Private row As Classes.Table.Row

        Public Sub New(ByVal row As Classes.Table.Row)
            Me.row = row
            With Classes.FormRunner.GetFormRunner(GetType(frmPrivatePhysicianDetail))
                .SetOnFormDisplay(AddressOf OnFormDisplay)
                .DisplayForm()
            End With
        End Sub

        Private Sub OnFormDisplay(ByVal formRunner As Classes.FormRunner)
            ' The cast holds because the runner was fetched with
            ' GetType(frmPrivatePhysicianDetail).
            With CType(formRunner.GetForm(), frmPrivatePhysicianDetail)
                .DetailRow = Me.row
            End With
        End Sub

    End Class

#End Region

#Region " Methods "

    Public Shared Sub DisplayForm(ByVal row As Classes.Table.Row)
        ' Constructing the opener registers the callback and shows the form.
        Dim _instance As New FormOpener(row)
    End Sub

#End Region

#Region " IFormPreDisplay Implementation "

    Public Sub PreDisplay() Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay.PreDisplay
        RebuildDetailData(DetailRow)
    End Sub

#End Region

#Region " Private Methods "

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.FormLock()
        frmPrivatePhysicianList.DisplayForm(False)
    End Sub

    ''' <summary>
    ''' Each label is filled by enum index rather than column name, so a reordered row would put
    ''' values under the wrong labels.
    ''' </summary>
    Private Sub RebuildDetailData(ByVal row As Classes.Table.Row)
        lblPrefixValue.Text = row.Item(enumRow.Users_PrefixName)
        lblTitleValue.Text = row.Item(enumRow.Users_Title)
        lblLastValue.Text = row.Item(enumRow.Users_LastName)
        lblFirstValue.Text = row.Item(enumRow.Users_FirstName)
        lblMiddleValue.Text = row.Item(enumRow.Users_MiddleName)
        lblSuffixValue.Text = row.Item(enumRow.Users_SuffixName)
        lblAddressValue.Text = row.Item(enumRow.Users_Address)
        lblAddress2Value.Text = row.Item(enumRow.Users_Address2)
        lblCityValue.Text = row.Item(enumRow.Users_City)
        lblZipValue.Text = row.Item(enumRow.Users_ZipCode)
        lblStateValue.Text = row.Item(enumRow.Users_State)
        lblCountryValue.Text = row.Item(enumRow.Users_Country)
        lblPhoneValue.Text = row.Item(enumRow.Users_PhoneNumber)
        lblFaxValue.Text = row.Item(enumRow.Users_FaxNumber)
        lblTypeValue.Text = row.Item(enumRow.Type)
        lblSpecialityValue.Text = row.Item(enumRow.Specialty)
    End Sub

#End Region


End Class
