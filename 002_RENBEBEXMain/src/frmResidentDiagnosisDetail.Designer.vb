Partial Class frmResidentDiagnosisDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblActive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPhys As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInactive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDateActiveValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDateInactiveValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblNotes As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCode As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtCodeDescription As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxPhysician As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtNotes As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents chkInactivated As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrimary As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblCode = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblActive = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPhys = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInactive = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDateActiveValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDateInactiveValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblNotes = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtNotes = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtCodeDescription = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.cbxPhysician = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.chkInactivated = New System.Windows.Forms.CheckBox
        Me.chkPrimary = New System.Windows.Forms.CheckBox
        Me.lblPrimary = New RENBEBEX.Classes.Controls.LabelExt
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCode.ForeColor = System.Drawing.Color.Red
        Me.lblCode.Location = New System.Drawing.Point(4, 32)
        Me.lblCode.Size = New System.Drawing.Size(56, 14)
        Me.lblCode.Text = "Dx:"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 244)
        Me.btnCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(184, 244)
        Me.btnSave.Size = New System.Drawing.Size(52, 20)
        Me.btnSave.Text = "Save"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(176, 56)
        Me.btnSearch.Size = New System.Drawing.Size(60, 20)
        Me.btnSearch.Text = "Search"
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.ForeColor = System.Drawing.Color.Red
        Me.lblActive.Location = New System.Drawing.Point(4, 80)
        Me.lblActive.Size = New System.Drawing.Size(56, 14)
        Me.lblActive.Text = "Active:"
        '
        'lblPhys
        '
        Me.lblPhys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhys.Location = New System.Drawing.Point(4, 132)
        Me.lblPhys.Size = New System.Drawing.Size(56, 14)
        Me.lblPhys.Text = "Phys:"
        '
        'lblInactive
        '
        Me.lblInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInactive.Location = New System.Drawing.Point(76, 108)
        Me.lblInactive.Size = New System.Drawing.Size(72, 14)
        Me.lblInactive.Text = "Inactivated?"
        '
        'txtDateActiveValue
        '
        Me.txtDateActiveValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDateActiveValue.Location = New System.Drawing.Point(56, 76)
        Me.txtDateActiveValue.Size = New System.Drawing.Size(76, 22)
        Me.txtDateActiveValue.strHelpText = Nothing
        Me.txtDateActiveValue.Text = ""
        Me.txtDateActiveValue.Validation = "Date"
        '
        'txtDateInactiveValue
        '
        Me.txtDateInactiveValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDateInactiveValue.Location = New System.Drawing.Point(156, 100)
        Me.txtDateInactiveValue.Size = New System.Drawing.Size(80, 22)
        Me.txtDateInactiveValue.strHelpText = Nothing
        Me.txtDateInactiveValue.Text = ""
        Me.txtDateInactiveValue.Validation = "Date"
        '
        'lblNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(4, 156)
        Me.lblNotes.Size = New System.Drawing.Size(44, 14)
        Me.lblNotes.Text = "Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtNotes.ForeColor = System.Drawing.Color.Black
        Me.txtNotes.Location = New System.Drawing.Point(56, 156)
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(180, 60)
        Me.txtNotes.strHelpText = Nothing
        Me.txtNotes.Text = ""
        '
        'txtCodeDescription
        '
        Me.txtCodeDescription.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtCodeDescription.Location = New System.Drawing.Point(56, 28)
        Me.txtCodeDescription.ReadOnly = True
        Me.txtCodeDescription.Size = New System.Drawing.Size(180, 22)
        Me.txtCodeDescription.strHelpText = Nothing
        Me.txtCodeDescription.Text = ""
        Me.txtCodeDescription.Validation = ""
        '
        'cbxPhysician
        '
        Me.cbxPhysician.ListBoxHeight = 60
        Me.cbxPhysician.Location = New System.Drawing.Point(56, 128)
        Me.cbxPhysician.SelectedRow = 0
        Me.cbxPhysician.Size = New System.Drawing.Size(180, 21)
        '
        'chkInactivated
        '
        Me.chkInactivated.Location = New System.Drawing.Point(56, 108)
        Me.chkInactivated.Size = New System.Drawing.Size(16, 16)
        '
        'chkPrimary
        '
        Me.chkPrimary.Location = New System.Drawing.Point(56, 224)
        Me.chkPrimary.Size = New System.Drawing.Size(16, 16)
        '
        'lblPrimary
        '
        Me.lblPrimary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrimary.Location = New System.Drawing.Point(76, 224)
        Me.lblPrimary.Size = New System.Drawing.Size(92, 14)
        Me.lblPrimary.Text = "Primary"
        '
        'frmResidentDiagnosisDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.chkPrimary)
        Me.Controls.Add(Me.lblPrimary)
        Me.Controls.Add(Me.chkInactivated)
        Me.Controls.Add(Me.cbxPhysician)
        Me.Controls.Add(Me.txtCodeDescription)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtDateInactiveValue)
        Me.Controls.Add(Me.txtDateActiveValue)
        Me.Controls.Add(Me.lblInactive)
        Me.Controls.Add(Me.lblPhys)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtNotes)
        Me.Text = "Diagnosis Details"

    End Sub

End Class
