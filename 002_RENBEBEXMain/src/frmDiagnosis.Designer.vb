Partial Class frmDiagnosis
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents DrugBarCurrent As RENBEBEX.Classes.Controls.DrugBar
    Friend WithEvents lblOrderType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents rdoHx As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLibrary As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSearch As System.Windows.Forms.RadioButton
    Friend WithEvents lbxDx As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lbxLibrary As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lbxHx As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnHxAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnLibraryAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlLibrary As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnRemove As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlSearch As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnSearchAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxSearch As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblContaining As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkContaining As System.Windows.Forms.CheckBox
    Friend WithEvents txtCode As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblCode As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDesc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.DrugBarCurrent = New RENBEBEX.Classes.Controls.DrugBar
        Me.lblOrderType = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.rdoHx = New System.Windows.Forms.RadioButton
        Me.rdoLibrary = New System.Windows.Forms.RadioButton
        Me.rdoSearch = New System.Windows.Forms.RadioButton
        Me.lbxDx = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lbxLibrary = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lbxHx = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnHxAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnRemove = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnLibraryAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnlLibrary = New RENBEBEX.Classes.Controls.PanelExt
        Me.pnlSearch = New RENBEBEX.Classes.Controls.PanelExt
        Me.lbxSearch = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblDesc = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblCode = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtCode = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkContaining = New System.Windows.Forms.CheckBox
        Me.lblContaining = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnSearchAdd = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlLibrary)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lbxHx)
        Me.Controls.Add(Me.lbxDx)
        Me.Controls.Add(Me.btnHxAdd)
        Me.Controls.Add(Me.rdoSearch)
        Me.Controls.Add(Me.rdoLibrary)
        Me.Controls.Add(Me.rdoHx)
        Me.Controls.Add(Me.lblOrderType)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Add Diagnosis"
        '
        'lblOrderType
        '
        Me.lblOrderType.BackColor = System.Drawing.Color.Gainsboro
        Me.lblOrderType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderType.ForeColor = System.Drawing.Color.Black
        Me.lblOrderType.Location = New System.Drawing.Point(4, 28)
        Me.lblOrderType.Size = New System.Drawing.Size(232, 20)
        Me.lblOrderType.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        Me.lblOrderType.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Save"
        '
        'rdoHx
        '
        Me.rdoHx.Checked = True
        Me.rdoHx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoHx.Location = New System.Drawing.Point(14, 48)
        Me.rdoHx.Size = New System.Drawing.Size(64, 20)
        Me.rdoHx.Text = "History"
        '
        'rdoLibrary
        '
        Me.rdoLibrary.Checked = True
        Me.rdoLibrary.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoLibrary.Location = New System.Drawing.Point(82, 48)
        Me.rdoLibrary.Size = New System.Drawing.Size(64, 20)
        Me.rdoLibrary.Text = "Library"
        '
        'rdoSearch
        '
        Me.rdoSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoSearch.Location = New System.Drawing.Point(150, 48)
        Me.rdoSearch.Size = New System.Drawing.Size(64, 20)
        Me.rdoSearch.Text = "Search"
        '
        'lbxDx
        '
        Me.lbxDx.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDx.Location = New System.Drawing.Point(4, 196)
        Me.lbxDx.SelectedRow = -1
        Me.lbxDx.Size = New System.Drawing.Size(232, 42)
        '
        'lbxLibrary
        '
        Me.lbxLibrary.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxLibrary.Location = New System.Drawing.Point(0, 0)
        Me.lbxLibrary.SelectedRow = -1
        Me.lbxLibrary.Size = New System.Drawing.Size(232, 100)
        '
        'lbxHx
        '
        Me.lbxHx.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxHx.Location = New System.Drawing.Point(4, 68)
        Me.lbxHx.SelectedRow = -1
        Me.lbxHx.Size = New System.Drawing.Size(232, 96)
        '
        'btnHxAdd
        '
        Me.btnHxAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnHxAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnHxAdd.Enabled = False
        Me.btnHxAdd.Location = New System.Drawing.Point(176, 172)
        Me.btnHxAdd.Size = New System.Drawing.Size(52, 20)
        Me.btnHxAdd.Text = "Add"
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemove.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(92, 244)
        Me.btnRemove.Size = New System.Drawing.Size(56, 20)
        Me.btnRemove.Text = "Remove"
        '
        'btnLibraryAdd
        '
        Me.btnLibraryAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnLibraryAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnLibraryAdd.Enabled = False
        Me.btnLibraryAdd.Location = New System.Drawing.Point(176, 104)
        Me.btnLibraryAdd.Size = New System.Drawing.Size(56, 20)
        Me.btnLibraryAdd.Text = "Add"
        '
        'pnlLibrary
        '
        Me.pnlLibrary.Controls.Add(Me.lbxLibrary)
        Me.pnlLibrary.Controls.Add(Me.btnLibraryAdd)
        Me.pnlLibrary.Location = New System.Drawing.Point(4, 68)
        Me.pnlLibrary.Size = New System.Drawing.Size(232, 126)
        Me.pnlLibrary.Visible = False
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.lbxSearch)
        Me.pnlSearch.Controls.Add(Me.btnClear)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Controls.Add(Me.lblDesc)
        Me.pnlSearch.Controls.Add(Me.txtDesc)
        Me.pnlSearch.Controls.Add(Me.lblCode)
        Me.pnlSearch.Controls.Add(Me.txtCode)
        Me.pnlSearch.Controls.Add(Me.chkContaining)
        Me.pnlSearch.Controls.Add(Me.lblContaining)
        Me.pnlSearch.Controls.Add(Me.btnSearchAdd)
        Me.pnlSearch.Location = New System.Drawing.Point(4, 68)
        Me.pnlSearch.Size = New System.Drawing.Size(232, 126)
        Me.pnlSearch.Visible = False
        '
        'lbxSearch
        '
        Me.lbxSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxSearch.Location = New System.Drawing.Point(0, 64)
        Me.lbxSearch.SelectedRow = -1
        Me.lbxSearch.Size = New System.Drawing.Size(232, 39)
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(172, 26)
        Me.btnClear.Size = New System.Drawing.Size(56, 20)
        Me.btnClear.Text = "Clear"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(172, 4)
        Me.btnSearch.Size = New System.Drawing.Size(56, 20)
        Me.btnSearch.Text = "Search"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(6, 28)
        Me.lblDesc.Size = New System.Drawing.Size(36, 16)
        Me.lblDesc.Text = "Desc:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(42, 26)
        Me.txtDesc.Size = New System.Drawing.Size(122, 20)
        Me.txtDesc.strHelpText = Nothing
        Me.txtDesc.Text = ""
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(6, 6)
        Me.lblCode.Size = New System.Drawing.Size(36, 16)
        Me.lblCode.Text = "Code:"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(42, 4)
        Me.txtCode.Size = New System.Drawing.Size(122, 20)
        Me.txtCode.strHelpText = Nothing
        Me.txtCode.Text = ""
        '
        'chkContaining
        '
        Me.chkContaining.Checked = True
        Me.chkContaining.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkContaining.Location = New System.Drawing.Point(42, 45)
        Me.chkContaining.Size = New System.Drawing.Size(20, 20)
        '
        'lblContaining
        '
        Me.lblContaining.Location = New System.Drawing.Point(63, 48)
        Me.lblContaining.Size = New System.Drawing.Size(100, 16)
        Me.lblContaining.Text = "Containing Search"
        '
        'btnSearchAdd
        '
        Me.btnSearchAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearchAdd.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearchAdd.Enabled = False
        Me.btnSearchAdd.Location = New System.Drawing.Point(172, 104)
        Me.btnSearchAdd.Size = New System.Drawing.Size(56, 20)
        Me.btnSearchAdd.Text = "Add"
        '
    End Sub

End Class
