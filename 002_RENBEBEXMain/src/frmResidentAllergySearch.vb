Imports Microsoft.VisualBasic
Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Windows.Forms
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Table
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Toolbar


Public Class frmResidentAllergySearch
    Implements IFormPreDisplay, IFormReusable, IMenuStandard, IToolbarHome, IToolbarChangeResident


#Region " Constructor "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lbxAllergy.Columns = New Columns()
        lbxAllergy.Columns.Add(New ColumnTextSimple("Allergy Desc", 1, lbxAllergy.Width - 22))
    End Sub

#End Region


#Region " Declarations "
    Private strNoSearch As String = "Enter search criteria and click the 'Search' button."
    Private strSearching As String = "Search in progress..."
    Private strNoResults As String = "No results found."
    Private DiagnosisLibrary_ID As Int64
    Private advanced As Boolean = False
    Private gotLists As Boolean = False
    Private PageNumber As Integer = 0
    Private DetailRow As Table.Row

    ''' <summary>
    ''' Kept so that later pages repeat the description and the Containing choice the search
    ''' started with, even if the text box or the checkbox has changed since.
    ''' </summary>
    Private SearchCriteria As New Hashtable

    Private AllergyType As Integer

#End Region


#Region " Form Opener Class "

    Public Shared Sub DisplayForm(ByVal AllergyType As Integer, ByVal DetailRow As Table.Row)

        ' Create a FormOpener object.
        Dim Opener As New FormOpener(AllergyType, DetailRow)

    End Sub

    Private Class FormOpener

        ' Class that opens this form.

        Private AllergyType As Int32
        Private DetailRow As Table.Row


        ' Constructor - runs the FormRunner.
        Public Sub New(ByVal AllergyType As Integer, ByVal DetailRow As Table.Row)
            Me.AllergyType = AllergyType
            Me.DetailRow = DetailRow
            Dim runner As FormRunner = FormRunner.GetFormRunner(GetType(frmResidentAllergySearch))
            runner.SetOnFormDisplay(AddressOf Me.OnFormDisplay)
            runner.DisplayForm()
        End Sub

        ' Method that passes the allergy type and detail row to the form.
        Private Sub OnFormDisplay(ByVal formRunner As FormRunner)
            ' The form comes from the runner, so the type and row are handed over on each display
            ' rather than through a constructor.
            Dim frm As frmResidentAllergySearch = formRunner.GetForm()
            frm.AllergyType = AllergyType
            frm.DetailRow = DetailRow
        End Sub

    End Class

#End Region


#Region " IFormPreDisplay Implementation "

    ''' <summary>
    ''' The form implements IFormReusable, so every field a previous opening may have left is reset
    ''' here.
    ''' </summary>
    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay

        ' Clear out fields.
        txtDesc.Text = ""
        chkContaining.Checked = False
        lbxAllergy.List = Nothing
        lbxAllergy.SelectedRow = -1
        lbxAllergy.DisplayHelperText("")

        ' Type 1 is labelled "Allergen:" and type 2 "Drug:". Any other value gets a generic label.
        If AllergyType = 1 Then
            lblDesc.Text = "Allergen:"
        ElseIf AllergyType = 2 Then
            lblDesc.Text = "Drug:"
        Else
            lblDesc.Text = "Desc:"
        End If
    End Sub

    Public Sub FormRedisplayed() Implements FormTypes.IFormReusable.FormRedisplayed

    End Sub

#End Region


#Region " Control Events "

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        frmResidentAllergyDetail.DisplayForm()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        If Not txtDesc.Text = "" Then
            btnSearch.Enabled = True
        Else
            btnSearch.Enabled = False
        End If
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not txtDesc.Text = "" Then
            btnSearch.Enabled = True
        Else
            btnSearch.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        NewResidentAllergySearch()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtDesc.Text = ""
        chkContaining.Checked = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is copied and the form stays open when no row is selected.
        If lbxAllergy.SelectedRow >= 0 Then
            UpdateDetailRow()
            FormLock()
            frmResidentAllergyDetail.DisplayForm(Me.DetailRow)
        End If
    End Sub

    Private Sub UpdateDetailRow()
        ' Copies result column 1 into detail item 6 and column 0 into item 5. This needs a valid
        ' SelectedRow.
        DetailRow.Item(6) = lbxAllergy.List(lbxAllergy.SelectedRow).Item(1)
        DetailRow.Item(5) = lbxAllergy.List(lbxAllergy.SelectedRow).Item(0)
    End Sub

#End Region


#Region " New Resident Allergy Search "

    ' Parameter numbers for the New Resident Allergy Search stored procedure call.
    Public Enum AllergySearchResponseParams As Integer
        ErrorCode = 0
        ErrorText = 1
        SessionStatus = 2
        NumRows = 3
        MoreFlag = 4
        Data = 5
        NumFields = 6
    End Enum

    ''' <summary>
    ''' A new search always restarts at page 0 and rebuilds the criteria from the text box and checkbox.
    ''' </summary>
    Private Sub NewResidentAllergySearch()

        ' Reset Label.
        lbxAllergy.DisplayHelperText("")

        ' Prepare to business as usual.
        PrepareForTrans()

        ' Initialize PageNumber to zero as this will be a new search.
        PageNumber = 0

        ' Reset search criteria hashtable.
        SearchCriteria.Clear()
        SearchCriteria.Add("Containing", IIf(chkContaining.Checked = True, "1", "0"))

        ' Only a non-empty description is sent. The Search button is enabled only while the text
        ' box has text.
        If Not txtDesc.Text = "" Then SearchCriteria.Add("Description", txtDesc.Text)

        ' Perform the New Resident Allergy Search.
        PerformResidentAllergySearch()

    End Sub

    Private Sub PerformResidentAllergySearch()

        ' Initialize a new search.
        Dim Trans As Transaction = New Transaction("ResidentAllergySearch", AllergySearchResponseParams.NumFields, AllergySearchResponseParams.NumFields)

        ' Enter the page number in the search.
        Trans.setParameter(2, PageNumber)
        ' The server filters by the same AllergyType that chose the label in PreDisplay.
        Trans.setParameter(3, AllergyType)

        ' Add the description if one was entered.
        If SearchCriteria.ContainsKey("Description") = True Then Trans.setParameter(4, SearchCriteria.Item("Description"))

        ' The checkbox selects a search for descriptions containing X instead of beginning with X.
        Trans.setParameter(5, SearchCriteria.Item("Containing"))


        ' Execute the New Resident Allergy Search.
        Trans.setParamIn(5, New ParamList(50, AllergySearchResponseParams.NumFields))

        Trans.run(Me, AddressOf ResidentAllergySearchResponse)

    End Sub

    ''' <summary>
    ''' The error code is compared as the string "0", not as a number.
    ''' </summary>
    Private Sub ResidentAllergySearchResponse(ByVal trans As Transaction)

        ' Verify that the transaction was successful.
        If Not trans.getErrorCode() = "0" Then

            ' Finish handling transaction.
            FinishedTrans()

            If trans.getErrorText() <> "" Then
                SetAllergySearchHelper("Allergy search failed - error was: " & trans.getErrorText())
            Else
                SetAllergySearchHelper("Allergy search failed - unknown error")
            End If

        Else

            ' Extract the data table from the transaction.
            Dim Table As Table.List = trans.getParameter(AllergySearchResponseParams.Data)

            ' If there are no records, there are no results for this search.
            If Table.Count <= 0 Then
                ' FinishedTrans is called on every path, including this early return and the error
                ' branch.
                FinishedTrans()
                ' Only an empty first page shows "No results". An empty later page keeps the
                ' existing rows and drops the trailing "Searching" row.
                If PageNumber = 0 Then
                    SetAllergySearchHelper(strNoResults)
                    btnSave.Enabled = False
                Else
                    Me.lbxAllergy.List.RemoveAt(Me.lbxAllergy.List.Count - 1)
                    lbxAllergy.List = lbxAllergy.List
                End If
                Return
            Else
                btnSave.Enabled = True
            End If

            ' If we have more results to send back, setup for the next page.
            If trans.getBoolParameter(AllergySearchResponseParams.MoreFlag, False) Then
                Dim iApproxRows As Int32
                ' Row estimate passed to the list box. For example, 50 rows gives 25. 40 rows
                ' gives 15, which is below 25, so half the table (20) is used. Rows already shown
                ' are then added.
                iApproxRows = Table.Count - 25

                ' If the approx rows is < 25, set to half of the size of the table.
                If iApproxRows < 25 Then iApproxRows = Table.Count / 2

                ' If the allergy list has data in it, add to that number.
                If (IsNothing(lbxAllergy.List) = False) Then iApproxRows = iApproxRows + lbxAllergy.List.Count

                ' When the list asks for more rows, AllergySearchQueryRequestNewPage advances
                ' PageNumber and reruns the same search.
                lbxAllergy.SetAdditionalRowsAvailable(iApproxRows, AddressOf AllergySearchQueryRequestNewPage)
                ' This message row must stay last, because the next page removes the final list
                ' item before appending.
                Table.Add(New Table.RowMessage("Searching Message", Me.lbxAllergy.Width - 20, Me.strSearching))
            End If

            ' Page 0 replaces the list. Later pages first drop the trailing "Searching" row added
            ' by the previous page, then append, so that row is never left in the middle.
            If PageNumber = 0 Then
                ' If this is a new search, put it in the list.
                lbxAllergy.List = Table
                lbxAllergy.ClickItem(0)
                lbxAllergy.Focus()
            Else

                ' Remove the current last item in the list if this is additional data.
                Me.lbxAllergy.List.RemoveAt(Me.lbxAllergy.List.Count - 1)
                ' Put the results onto the end of the existing search table.
                lbxAllergy.AddList(Table)
            End If

            ' Finish handling transaction.
            FinishedTrans()

        End If
    End Sub

    Private Sub AllergySearchQueryRequestNewPage(ByVal sender As Object, ByVal e As EventArgs)
        PageNumber = PageNumber + 1
        PerformResidentAllergySearch()
    End Sub

    Private Sub SetAllergySearchHelper(ByVal strText As String)
        ' While the form is Loading, helper text is suppressed.
        If Loading Then
            Return
        End If
        lbxAllergy.DisplayHelperText(strText)
    End Sub

#End Region

End Class
