Partial Public Class frmResidentAllergySearch
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblActive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents chkContaining As System.Windows.Forms.CheckBox
    Friend WithEvents lblDesc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lbxAllergy As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbxAllergy = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtDesc = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkContaining = New System.Windows.Forms.CheckBox
        Me.lblActive = New RENBEBEX.Classes.Controls.LabelExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblDesc = New RENBEBEX.Classes.Controls.LabelExt
        '
        'lbxAllergy
        '
        Me.lbxAllergy.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAllergy.Location = New System.Drawing.Point(4, 88)
        Me.lbxAllergy.Size = New System.Drawing.Size(232, 152)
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
        Me.txtDesc.Location = New System.Drawing.Point(60, 32)
        Me.txtDesc.Size = New System.Drawing.Size(112, 22)
        Me.txtDesc.strHelpText = Nothing
        Me.txtDesc.Text = ""
        Me.txtDesc.Validation = ""
        '
        'chkContaining
        '
        Me.chkContaining.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkContaining.Location = New System.Drawing.Point(36, 64)
        Me.chkContaining.Size = New System.Drawing.Size(16, 16)
        '
        'lblActive
        '
        Me.lblActive.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.Location = New System.Drawing.Point(60, 64)
        Me.lblActive.Size = New System.Drawing.Size(108, 16)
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
        'lblDesc
        '
        Me.lblDesc.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDesc.Location = New System.Drawing.Point(4, 32)
        Me.lblDesc.Size = New System.Drawing.Size(52, 20)
        Me.lblDesc.Text = "Allergen:"
        Me.lblDesc.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'frmResidentAllergySearch
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.chkContaining)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lbxAllergy)
        Me.Controls.Add(Me.lblDesc)
        Me.Text = "Allergy Information"

    End Sub

End Class
