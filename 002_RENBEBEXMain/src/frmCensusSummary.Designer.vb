Option Strict On
Option Explicit On

Partial Class frmCensusSummary

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents pnlDetails As Classes.Controls.PanelExt
    Friend WithEvents lblRateValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lbxUnits As Classes.Controls.ListBoxExt
    Friend WithEvents cbxFacility As Classes.Controls.ComboBoxExt
    Friend WithEvents lblFacility As Classes.Controls.LabelExt
    Friend WithEvents btnNext As Classes.Controls.ButtonExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents lblRate As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblRate = New System.Windows.Forms.Label
        Me.lblRateValue = New System.Windows.Forms.Label
        Me.lblTotalValue = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lbxUnits = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFacility = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.lblFacility)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.lbxUnits)
        Me.Text = "Census Summary"
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblRate)
        Me.pnlDetails.Controls.Add(Me.lblRateValue)
        Me.pnlDetails.Controls.Add(Me.lblTotalValue)
        Me.pnlDetails.Controls.Add(Me.lblTotal)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 28)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 33)
        '
        'lblRate
        '
        Me.lblRate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRate.ForeColor = System.Drawing.Color.Gray
        Me.lblRate.Location = New System.Drawing.Point(2, 16)
        Me.lblRate.Size = New System.Drawing.Size(36, 14)
        Me.lblRate.Text = "Rate:"
        '
        'lblRateValue
        '
        Me.lblRateValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRateValue.Location = New System.Drawing.Point(40, 16)
        Me.lblRateValue.Size = New System.Drawing.Size(124, 14)
        '
        'lblTotalValue
        '
        Me.lblTotalValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotalValue.Location = New System.Drawing.Point(106, 2)
        Me.lblTotalValue.Size = New System.Drawing.Size(124, 14)
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.ForeColor = System.Drawing.Color.Gray
        Me.lblTotal.Location = New System.Drawing.Point(2, 2)
        Me.lblTotal.Size = New System.Drawing.Size(102, 14)
        Me.lblTotal.Text = "Total Occupancy:"
        '
        'lbxUnits
        '
        Me.lbxUnits.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxUnits.Location = New System.Drawing.Point(4, 64)
        Me.lbxUnits.SelectedRow = -1
        Me.lbxUnits.Size = New System.Drawing.Size(232, 176)
        '
        'cbxFacility
        '
        Me.cbxFacility.Enabled = False
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(52, 4)
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(184, 21)
        '
        'lblFacility
        '
        Me.lblFacility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacility.Location = New System.Drawing.Point(4, 8)
        Me.lblFacility.Size = New System.Drawing.Size(56, 14)
        Me.lblFacility.Text = "Facility:"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"

    End Sub

End Class
