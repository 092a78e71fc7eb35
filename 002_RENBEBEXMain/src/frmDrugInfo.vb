Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Table

Public Class frmDrugInfo
    Inherits FormExt
    Implements FormTypes.IFormPreDisplay
    Implements FormTypes.IFormAfterDisplay
    Implements Toolbar.IToolbarHome
    Implements Menu.IMenuStandard

#Region "Opener Class"

    ''' <summary>
    ''' Holds the medication ID and description until FormRunner creates the form, then copies them
    ''' onto it in the display callback.
    ''' </summary>
    Private Class InfoOpener

#Region "Class Variables"

        Private MedID As Integer
        Private DrugDesc As String

#End Region

#Region "Constructor"

        Public Sub New(ByVal MedID As Integer, ByVal DrugDesc As String)
            Me.MedID = MedID
            Me.DrugDesc = DrugDesc

            ' Open the Info Form
            Dim formRunner As FormRunner = FormRunner.GetFormRunner(GetType(frmDrugInfo))
            formRunner.SetLastHandler(FormRunner.LastHandler.HideAndShow)
            formRunner.SetOnFormDisplay(AddressOf OnInfoFormDisplay)
            formRunner.DisplayForm()
        End Sub

#End Region

#Region "Form Display Event Handler"

        ''' <summary>
        ''' MedID and DrugDesc must be in place before AfterDisplay, because the fetch sends MedID
        ''' and the header shows DrugDesc.
        ''' </summary>
        Private Sub OnInfoFormDisplay(ByVal formRunner As FormRunner)
            ' Populate the new form
            Dim Info As frmDrugInfo = CType(formRunner.GetForm(), frmDrugInfo)
            Info.MedID = MedID
            Info.DrugDesc = DrugDesc
        End Sub

#End Region

    End Class

#End Region

    Public Class Info
        Private myInfoType As String
        Private myInfoText As String
        Public ReadOnly Property InfoType() As String
            Get
                Return myInfoType
            End Get
        End Property
        Public ReadOnly Property InfoText() As String
            Get
                Return myInfoText
            End Get
        End Property
        Public Sub New(ByVal strInfoType As String, ByVal strInfoText As String)
            myInfoType = strInfoType
            myInfoText = strInfoText
        End Sub

        ''' <summary>
        ''' Returns the text rather than the type, so the lookups by selected row yield the text to
        ''' show.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return myInfoText
        End Function
    End Class

    Private MedID As Integer
    Private DrugDesc As String
    Private DrugInfo As New ArrayList
    Private bLoaded As Boolean = False
    Private PrintJobType As Integer
    Private drugList As Table.List

    ' Open the Info form
    Public Shared Sub DisplayDrugInfo(ByVal MedID As Integer, ByVal DrugDesc As String)
        ' The constructor opens the form itself, so the instance is not kept.
        Dim opener As InfoOpener = New InfoOpener(MedID, DrugDesc)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Define columns for combo box
        Dim columns As New Table.Columns
        columns.Add(New Table.ColumnTextSimple("DrugInfo", 0, cboSelectInfo.Width - 22))
        cboSelectInfo.Columns = columns
        cboSelectInfo.TextColumnPointer = 0

    End Sub

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        ' Form has just been created

        ' Reset the control list loaded flag before we start setting up the controls
        bLoaded = False
        'Hide Prinintg options panel
        pnlPrintOptions.Visible = False
    End Sub

    Public Sub AfterDisplay() Implements FormTypes.IFormAfterDisplay.AfterDisplay
        PerformDrugInfoGet()
    End Sub

    Private Sub PerformDrugInfoGet()

        ' Query server for Drug Info from DB
        PrepareForTrans("Retrieving info...")
        Dim trans As New Transaction("DrugInfoGet", 3, 5)
        trans.setParameter(2, MedID)
        trans.setParamIn(4, New ParamList(13, 2))
        trans.run(Me, AddressOf ParseDrugInfoGetResponse)

    End Sub

    Private Sub ParseDrugInfoGetResponse(ByVal trans As Transaction)

        Dim i, idx As Integer
        If trans.getErrorCode() = "0" Then


            ' Set header name
            lblDrug.Text = DrugDesc

            ' Unload any data that's already been loaded
            DrugInfo.Clear()
            Dim paramList As Table.List = CType(trans.getParameter(4), Table.List)
            'Count the number of rows in the table
            idx = paramList.Count
            Dim strInfoType As String = ""
            ' Go through the table of results
            If idx > 0 OrElse Convert.ToString(trans.getParameter(3)) <> "" Then
                ' Data was found
                drugList = Nothing
                ' One column, matching the single column defined for the combo box in the
                ' constructor.
                drugList = New Table.List(1)
                For i = 0 To idx - 1
                    strInfoType = paramList.Item(i).Item(0)
                    DrugInfo.Add(New Info(strInfoType, paramList.Item(i).Item(1)))
                    Dim ds As Table.Row = New Table.Row(1)
                    ds.Add(strInfoType)
                    drugList.Add(ds)
                Next
                Dim strCode As String
                strCode = trans.getParameter(3).ToString()
                ' The patient leaflet comes back as a separate parameter and is added as the last
                ' section only when it is non-empty.
                If Not strCode Is Nothing AndAlso strCode <> "" Then
                    strInfoType = "Patient Monograph"
                    DrugInfo.Add(New Info(strInfoType, strCode))
                    Dim ds As Table.Row = New Table.Row(1)
                    ds.Add(strInfoType)
                    drugList.Add(ds)
                End If
                'Set Printing options patient monograph
                rdoPrintMono.Enabled = strInfoType.Equals("Patient Monograph")
                If Not rdoPrintMono.Enabled Then rdoPrintAll.Checked = True
                ' All done, mark the control list as loaded
                bLoaded = True
                ' Set up list of Drug Info
                cboSelectInfo.List = drugList
                cboSelectInfo.SelectedRow = 0
                cboSelectInfo.Focus() 'set combo box with focus
                ' DrugInfo and drugList are filled in the same order, one entry per row, so the
                ' combo row number is also the DrugInfo index.
                txtInfo.Text = DrugInfo.Item(cboSelectInfo.SelectedRow).ToString
            End If
        End If

        ' Runs whatever the error code, including when neither rows nor a monograph came back, in
        ' which case bLoaded stays False and the list is left as it was.
        FinishedTrans()

    End Sub

    Private Sub cboSelectInfo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectInfo.ItemActivated
        ' bLoaded keeps selection events from indexing DrugInfo before a successful load.
        If bLoaded And cboSelectInfo.SelectedRow > -1 Then
            txtInfo.Text = DrugInfo.Item(cboSelectInfo.SelectedRow).ToString
        End If
    End Sub
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'Lock Form Control
        FormLock()
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        pnlPrintOptions.Visible = True
    End Sub

    Private Sub btnPOCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOCancel.Click
        'Hide Print Options background panel
        pnlPrintOptions.Visible = False
    End Sub

    ''' <summary>
    ''' Job type 15 prints all other information and 5 prints the patient leaflet.
    ''' </summary>
    Private Sub btnPOPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOPrint.Click
        'Determine print option selected
        If rdoPrintAll.Checked Then
            'Print All Info
            PrintJobType = 15
        Else
            'Print Patient Monograph
            PrintJobType = 5
        End If
        PerformDrugInfoPrint()
        'Hide Prinintg options panel
        pnlPrintOptions.Visible = False

    End Sub

    Private Sub PerformDrugInfoPrint()

        ' Query server for Drug Info from DB
        FormLock()
        DisplayWorkNotice("Queueing print job...")
        Dim trans As New Transaction("DrugInfoPrint", 5, 2)
        trans.setParameter(2, PrintJobType)
        trans.setParameter(3, MedID)
        trans.setParameter(4, Session.Printer_ID)
        trans.run(Me, AddressOf DrugInfoPrintResponse)

    End Sub

    Private Sub DrugInfoPrintResponse(ByVal trans As Transaction)

        ' Unlock form regardless of what happened
        FormUnlock()
        HideWorkNotice()

        If trans.getErrorCode() = "0" Then
            ' Success, trigger the print job on the current printer
            Helper.TriggerPrintJob(Convert.ToInt64(Session.Printer_ID))
        Else
            ' Server error text is shown only when some is given.
            If trans.getErrorText() <> "" Then
                MsgBox("The information could not be printed: " + trans.getErrorText(), MsgBoxStyle.Exclamation, "Print Error")
            Else
                MsgBox("The information could not be printed.", MsgBoxStyle.Exclamation, "Print Error")
            End If
        End If

    End Sub

End Class
