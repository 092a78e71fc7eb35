Partial Class frmResidentDiagnosisSearch
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt

    'Allows the form to dispose itself.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbxDiagnosis = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtCode = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkContaining = New System.Windows.Forms.CheckBox
        Me.lblActive = New RENBEBEX.Classes.Controls.LabelExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblCode = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDesc = New RENBEBEX.Classes.Controls.LabelExt
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.chkContaining)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lbxDiagnosis)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblDesc)
        Me.Text = "Diagnosis Information"
        '
        'lbxDiagnosis
        '
        Me.lbxDiagnosis.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDiagnosis.Location = New System.Drawing.Point(4, 112)
        Me.lbxDiagnosis.Size = New System.Drawing.Size(232, 128)
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Enabled = False
        Me.btnSearch.Location = New System.Drawing.Point(180, 32)
        Me.btnSearch.Size = New System.Drawing.Size(52, 20)
        Me.btnSearch.Text = "Search"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnClear.Location = New System.Drawing.Point(180, 60)
        Me.btnClear.Size = New System.Drawing.Size(52, 20)
        Me.btnClear.Text = "Clear"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'txtDesc
        '
        Me.txtDesc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDesc.Location = New System.Drawing.Point(44, 32)
        Me.txtDesc.Size = New System.Drawing.Size(128, 22)
        Me.txtDesc.strHelpText = Nothing
        Me.txtDesc.Text = ""
        Me.txtDesc.Validation = ""
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtCode.Location = New System.Drawing.Point(44, 60)
        Me.txtCode.Size = New System.Drawing.Size(128, 22)
        Me.txtCode.strHelpText = Nothing
        Me.txtCode.Text = ""
        Me.txtCode.Validation = ""
        '
        'chkContaining
        '
        Me.chkContaining.Checked = True
        Me.chkContaining.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkContaining.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkContaining.Location = New System.Drawing.Point(44, 88)
        Me.chkContaining.Size = New System.Drawing.Size(16, 20)
        '
        'lblActive
        '
        Me.lblActive.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.Location = New System.Drawing.Point(67, 90)
        Me.lblActive.Size = New System.Drawing.Size(112, 16)
        Me.lblActive.Text = "Containing Search"
        Me.lblActive.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(184, 244)
        Me.btnSave.Size = New System.Drawing.Size(52, 20)
        Me.btnSave.Text = "Save"
        '
        'lblCode
        '
        Me.lblCode.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCode.Location = New System.Drawing.Point(4, 64)
        Me.lblCode.Size = New System.Drawing.Size(44, 12)
        Me.lblCode.Text = "Code:"
        Me.lblCode.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblDesc
        '
        Me.lblDesc.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDesc.Location = New System.Drawing.Point(4, 36)
        Me.lblDesc.Size = New System.Drawing.Size(44, 12)
        Me.lblDesc.Text = "Desc:"
        Me.lblDesc.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft

    End Sub
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblActive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents chkContaining As System.Windows.Forms.CheckBox
    Friend WithEvents lblCode As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDesc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtCode As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lbxDiagnosis As RENBEBEX.Classes.Controls.ListBoxExt

End Class
