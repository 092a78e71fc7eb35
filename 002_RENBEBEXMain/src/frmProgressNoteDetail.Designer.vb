Partial Class frmProgressNoteDetail
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents txtProgressNote As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblOriginalValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCorrectionValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblProgressNoteTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblOriginal As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCorrection As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEnteredByValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblProgressNoteType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblEnteredBy As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnCorrection As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnOriginal As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtProgressNote = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblOriginalValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCorrectionValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblProgressNoteTypeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblOriginal = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCorrection = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEnteredByValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblProgressNoteType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblEnteredBy = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnCorrection = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnOriginal = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnOriginal)
        Me.Controls.Add(Me.btnCorrection)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.txtProgressNote)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Progress Note"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'txtProgressNote
        '
        Me.txtProgressNote.BackColor = System.Drawing.Color.White
        Me.txtProgressNote.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtProgressNote.ForeColor = System.Drawing.Color.Black
        Me.txtProgressNote.Location = New System.Drawing.Point(4, 28)
        Me.txtProgressNote.Multiline = True
        Me.txtProgressNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProgressNote.Size = New System.Drawing.Size(232, 148)
        Me.txtProgressNote.strHelpText = Nothing
        Me.txtProgressNote.SuppressAutoSIP = True
        Me.txtProgressNote.Text = ""
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblOriginalValue)
        Me.pnlDetails.Controls.Add(Me.lblCorrectionValue)
        Me.pnlDetails.Controls.Add(Me.lblProgressNoteTypeValue)
        Me.pnlDetails.Controls.Add(Me.lblOriginal)
        Me.pnlDetails.Controls.Add(Me.lblCorrection)
        Me.pnlDetails.Controls.Add(Me.lblEnteredByValue)
        Me.pnlDetails.Controls.Add(Me.lblProgressNoteType)
        Me.pnlDetails.Controls.Add(Me.lblEnteredBy)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 180)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 60)
        '
        'lblOriginalValue
        '
        Me.lblOriginalValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblOriginalValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOriginalValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.NoOverflow
        Me.lblOriginalValue.Location = New System.Drawing.Point(78, 44)
        Me.lblOriginalValue.Size = New System.Drawing.Size(152, 14)
        '
        'lblCorrectionValue
        '
        Me.lblCorrectionValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCorrectionValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCorrectionValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.NoOverflow
        Me.lblCorrectionValue.Location = New System.Drawing.Point(78, 30)
        Me.lblCorrectionValue.Size = New System.Drawing.Size(152, 14)
        '
        'lblProgressNoteTypeValue
        '
        Me.lblProgressNoteTypeValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblProgressNoteTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProgressNoteTypeValue.Location = New System.Drawing.Point(78, 16)
        Me.lblProgressNoteTypeValue.Size = New System.Drawing.Size(152, 14)
        '
        'lblOriginal
        '
        Me.lblOriginal.BackColor = System.Drawing.Color.Gainsboro
        Me.lblOriginal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOriginal.Location = New System.Drawing.Point(2, 44)
        Me.lblOriginal.Size = New System.Drawing.Size(74, 14)
        Me.lblOriginal.Text = "Original:"
        '
        'lblCorrection
        '
        Me.lblCorrection.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCorrection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCorrection.Location = New System.Drawing.Point(2, 30)
        Me.lblCorrection.Size = New System.Drawing.Size(74, 14)
        Me.lblCorrection.Text = "Correction:"
        '
        'lblEnteredByValue
        '
        Me.lblEnteredByValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblEnteredByValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEnteredByValue.Location = New System.Drawing.Point(78, 2)
        Me.lblEnteredByValue.Size = New System.Drawing.Size(152, 14)
        '
        'lblProgressNoteType
        '
        Me.lblProgressNoteType.BackColor = System.Drawing.Color.Gainsboro
        Me.lblProgressNoteType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProgressNoteType.Location = New System.Drawing.Point(2, 16)
        Me.lblProgressNoteType.Size = New System.Drawing.Size(74, 14)
        Me.lblProgressNoteType.Text = "Type:"
        '
        'lblEnteredBy
        '
        Me.lblEnteredBy.BackColor = System.Drawing.Color.Gainsboro
        Me.lblEnteredBy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEnteredBy.Location = New System.Drawing.Point(2, 2)
        Me.lblEnteredBy.Size = New System.Drawing.Size(74, 14)
        Me.lblEnteredBy.Text = "Entered By:"
        '
        'btnCorrection
        '
        Me.btnCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.btnCorrection.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCorrection.Location = New System.Drawing.Point(72, 244)
        Me.btnCorrection.Size = New System.Drawing.Size(74, 20)
        Me.btnCorrection.Text = "Correction"
        '
        'btnOriginal
        '
        Me.btnOriginal.BackColor = System.Drawing.SystemColors.Control
        Me.btnOriginal.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnOriginal.Location = New System.Drawing.Point(162, 244)
        Me.btnOriginal.Size = New System.Drawing.Size(74, 20)
        Me.btnOriginal.Text = "Original"

    End Sub

End Class
