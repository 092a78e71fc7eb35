Partial Class frmResidentADTList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblGrayFrom As System.Windows.Forms.Label
    Friend WithEvents lblGrayTo As System.Windows.Forms.Label
    Friend WithEvents lblGrayFromValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayToValue As System.Windows.Forms.Label
    Friend WithEvents lbxResidentADT As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblGrayEntryBy As System.Windows.Forms.Label
    Friend WithEvents lblGrayEntryByValue As System.Windows.Forms.Label
    Friend WithEvents lblGrayEntryOn As System.Windows.Forms.Label
    Friend WithEvents lblGrayEntryOnValue As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt()
        Me.lblGrayFrom = New System.Windows.Forms.Label()
        Me.lblGrayFromValue = New System.Windows.Forms.Label()
        Me.lblGrayTo = New System.Windows.Forms.Label()
        Me.lblGrayToValue = New System.Windows.Forms.Label()
        Me.lbxResidentADT = New RENBEBEX.Classes.Controls.ListBoxExt()
        Me.lblGrayEntryBy = New System.Windows.Forms.Label()
        Me.lblGrayEntryByValue = New System.Windows.Forms.Label()
        Me.lblGrayEntryOn = New System.Windows.Forms.Label()
        Me.lblGrayEntryOnValue = New System.Windows.Forms.Label()
        '
        'frmResidentADTList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxResidentADT)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "ADT Information"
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
        Me.btnNext.Text = "Next"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblGrayEntryBy)
        Me.pnlDetails.Controls.Add(Me.lblGrayEntryByValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayEntryOn)
        Me.pnlDetails.Controls.Add(Me.lblGrayEntryOnValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayFrom)
        Me.pnlDetails.Controls.Add(Me.lblGrayFromValue)
        Me.pnlDetails.Controls.Add(Me.lblGrayTo)
        Me.pnlDetails.Controls.Add(Me.lblGrayToValue)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 175)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 68)
        '
        'lblGrayFrom
        '
        Me.lblGrayFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayFrom.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayFrom.Location = New System.Drawing.Point(2, 2)
        Me.lblGrayFrom.Size = New System.Drawing.Size(52, 16)
        Me.lblGrayFrom.Text = "From:"
        '
        'lblGrayFromValue
        '
        Me.lblGrayFromValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayFromValue.Location = New System.Drawing.Point(56, 2)
        Me.lblGrayFromValue.Size = New System.Drawing.Size(174, 16)
        '
        'lblGrayTo
        '
        Me.lblGrayTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayTo.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayTo.Location = New System.Drawing.Point(2, 18)
        Me.lblGrayTo.Size = New System.Drawing.Size(52, 16)
        Me.lblGrayTo.Text = "To:"
        '
        'lblGrayToValue
        '
        Me.lblGrayToValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayToValue.Location = New System.Drawing.Point(56, 18)
        Me.lblGrayToValue.Size = New System.Drawing.Size(174, 16)
        '
        'lbxResidentADT
        '
        Me.lbxResidentADT.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxResidentADT.Location = New System.Drawing.Point(4, 28)
        Me.lbxResidentADT.SelectedRow = -1
        Me.lbxResidentADT.Size = New System.Drawing.Size(232, 144)
        '
        'lblGrayEntryBy
        '
        Me.lblGrayEntryBy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEntryBy.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayEntryBy.Location = New System.Drawing.Point(2, 34)
        Me.lblGrayEntryBy.Size = New System.Drawing.Size(52, 16)
        Me.lblGrayEntryBy.Text = "Entry by:"
        '
        'lblGrayEntryByValue
        '
        Me.lblGrayEntryByValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEntryByValue.Location = New System.Drawing.Point(56, 34)
        Me.lblGrayEntryByValue.Size = New System.Drawing.Size(174, 16)
        '
        'lblGrayEntryOn
        '
        Me.lblGrayEntryOn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEntryOn.ForeColor = System.Drawing.Color.Gray
        Me.lblGrayEntryOn.Location = New System.Drawing.Point(2, 50)
        Me.lblGrayEntryOn.Size = New System.Drawing.Size(52, 16)
        Me.lblGrayEntryOn.Text = "Entry on:"
        '
        'lblGrayEntryOnValue
        '
        Me.lblGrayEntryOnValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrayEntryOnValue.Location = New System.Drawing.Point(56, 50)
        Me.lblGrayEntryOnValue.Size = New System.Drawing.Size(174, 16)

    End Sub


End Class
