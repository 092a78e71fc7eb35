Partial Class frmResidentAllergyDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblSeverity As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblActive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInactive As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxSeverity As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtDateActiveValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDateInactiveValue As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblNotes As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblAllergicTo As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtAllergicTo As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents txtNotes As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents chkInactivated As System.Windows.Forms.CheckBox
    Friend WithEvents txtReaction As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblReaction As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrayEndDate As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblGrayEndDate = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblAllergicTo = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblSeverity = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblActive = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInactive = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxSeverity = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.txtDateActiveValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtDateInactiveValue = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblNotes = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtNotes = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.txtAllergicTo = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.chkInactivated = New System.Windows.Forms.CheckBox
        Me.txtReaction = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblReaction = New RENBEBEX.Classes.Controls.LabelExt
        '
        'lblGrayEndDate
        '
        Me.lblGrayEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEndDate.ForeColor = System.Drawing.Color.Red
        Me.lblGrayEndDate.Location = New System.Drawing.Point(4, 32)
        Me.lblGrayEndDate.Size = New System.Drawing.Size(56, 14)
        Me.lblGrayEndDate.Text = "Type:"
        '
        'lblAllergicTo
        '
        Me.lblAllergicTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAllergicTo.ForeColor = System.Drawing.Color.Red
        Me.lblAllergicTo.Location = New System.Drawing.Point(4, 56)
        Me.lblAllergicTo.Size = New System.Drawing.Size(56, 14)
        Me.lblAllergicTo.Text = "Desc:"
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
        'cbxType
        '
        Me.cbxType.ListBoxHeight = 62
        Me.cbxType.Location = New System.Drawing.Point(64, 28)
        Me.cbxType.SelectedRow = 0
        Me.cbxType.Size = New System.Drawing.Size(172, 21)
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Enabled = False
        Me.btnSearch.Location = New System.Drawing.Point(176, 77)
        Me.btnSearch.Size = New System.Drawing.Size(60, 20)
        Me.btnSearch.Text = "Search"
        '
        'lblSeverity
        '
        Me.lblSeverity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSeverity.ForeColor = System.Drawing.Color.Red
        Me.lblSeverity.Location = New System.Drawing.Point(4, 100)
        Me.lblSeverity.Size = New System.Drawing.Size(56, 14)
        Me.lblSeverity.Text = "Severity:"
        '
        'lblActive
        '
        Me.lblActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblActive.ForeColor = System.Drawing.Color.Red
        Me.lblActive.Location = New System.Drawing.Point(4, 198)
        Me.lblActive.Size = New System.Drawing.Size(56, 14)
        Me.lblActive.Text = "Date:"
        '
        'lblInactive
        '
        Me.lblInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInactive.Location = New System.Drawing.Point(84, 222)
        Me.lblInactive.Size = New System.Drawing.Size(72, 14)
        Me.lblInactive.Text = "Inactivated?"
        '
        'cbxSeverity
        '
        Me.cbxSeverity.ListBoxHeight = 78
        Me.cbxSeverity.Location = New System.Drawing.Point(64, 96)
        Me.cbxSeverity.SelectedRow = 0
        Me.cbxSeverity.Size = New System.Drawing.Size(72, 21)
        '
        'txtDateActiveValue
        '
        Me.txtDateActiveValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDateActiveValue.Location = New System.Drawing.Point(64, 194)
        Me.txtDateActiveValue.Size = New System.Drawing.Size(72, 22)
        Me.txtDateActiveValue.strHelpText = Nothing
        Me.txtDateActiveValue.Text = ""
        Me.txtDateActiveValue.Validation = "Date"
        '
        'txtDateInactiveValue
        '
        Me.txtDateInactiveValue.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDateInactiveValue.Location = New System.Drawing.Point(164, 216)
        Me.txtDateInactiveValue.Size = New System.Drawing.Size(72, 22)
        Me.txtDateInactiveValue.strHelpText = Nothing
        Me.txtDateInactiveValue.Text = ""
        Me.txtDateInactiveValue.Validation = "Date"
        '
        'lblNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(4, 148)
        Me.lblNotes.Size = New System.Drawing.Size(60, 14)
        Me.lblNotes.Text = "Comment:"
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtNotes.ForeColor = System.Drawing.Color.Black
        Me.txtNotes.Location = New System.Drawing.Point(64, 146)
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(172, 44)
        Me.txtNotes.strHelpText = Nothing
        Me.txtNotes.Text = ""
        '
        'txtAllergicTo
        '
        Me.txtAllergicTo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtAllergicTo.Location = New System.Drawing.Point(64, 52)
        Me.txtAllergicTo.Size = New System.Drawing.Size(172, 22)
        Me.txtAllergicTo.strHelpText = Nothing
        Me.txtAllergicTo.Text = ""
        Me.txtAllergicTo.Validation = ""
        '
        'chkInactivated
        '
        Me.chkInactivated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkInactivated.Location = New System.Drawing.Point(64, 222)
        Me.chkInactivated.Size = New System.Drawing.Size(16, 16)
        '
        'txtReaction
        '
        Me.txtReaction.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtReaction.Location = New System.Drawing.Point(64, 120)
        Me.txtReaction.Size = New System.Drawing.Size(172, 22)
        Me.txtReaction.strHelpText = Nothing
        Me.txtReaction.Text = ""
        Me.txtReaction.Validation = ""
        '
        'lblReaction
        '
        Me.lblReaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReaction.Location = New System.Drawing.Point(4, 124)
        Me.lblReaction.Size = New System.Drawing.Size(56, 14)
        Me.lblReaction.Text = "Reaction:"
        '
        'frmResidentAllergyDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblReaction)
        Me.Controls.Add(Me.txtReaction)
        Me.Controls.Add(Me.chkInactivated)
        Me.Controls.Add(Me.txtAllergicTo)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtDateInactiveValue)
        Me.Controls.Add(Me.txtDateActiveValue)
        Me.Controls.Add(Me.cbxSeverity)
        Me.Controls.Add(Me.lblInactive)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.lblSeverity)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblAllergicTo)
        Me.Controls.Add(Me.lblGrayEndDate)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtNotes)
        Me.Text = "Allergy Detail"

    End Sub

End Class
