Imports RENBEBEX.Classes.Controls


Partial Class frmDrugAlt
    Inherits FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Friend WithEvents lblAlternatives As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents DrugBarCurrent As DrugBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As ResidentBar
    Friend WithEvents lbxAlternatives As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblPBMThera As System.Windows.Forms.Label
    Friend WithEvents lblPBM As System.Windows.Forms.Label
    Friend WithEvents lblThera As System.Windows.Forms.Label
    Friend WithEvents rdoPBM As System.Windows.Forms.RadioButton
    Friend WithEvents rdoThera As System.Windows.Forms.RadioButton
    Friend WithEvents btnDUR As RENBEBEX.Classes.Controls.ButtonExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()

        Me.DrugBarCurrent = New DrugBar
        Me.lblAlternatives = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New ResidentBar
        Me.lbxAlternatives = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.lblPBMThera = New System.Windows.Forms.Label
        Me.lblPBM = New System.Windows.Forms.Label
        Me.lblThera = New System.Windows.Forms.Label
        Me.rdoPBM = New System.Windows.Forms.RadioButton
        Me.rdoThera = New System.Windows.Forms.RadioButton
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'DrugBarCurrent
        '
        Me.DrugBarCurrent.Location = New System.Drawing.Point(4, 28)
        '
        'lblAlternatives
        '
        Me.lblAlternatives.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAlternatives.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrapped
        Me.lblAlternatives.Location = New System.Drawing.Point(4, 70)
        Me.lblAlternatives.Size = New System.Drawing.Size(232, 28)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lbxAlternatives
        '
        Me.lbxAlternatives.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxAlternatives.Location = New System.Drawing.Point(4, 100)
        Me.lbxAlternatives.Size = New System.Drawing.Size(232, 140)
        Me.lbxAlternatives.Text = "lbxAlternatives"
        '
        'lblPBMThera
        '
        Me.lblPBMThera.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPBMThera.ForeColor = System.Drawing.Color.Gray
        Me.lblPBMThera.Location = New System.Drawing.Point(4, 52)
        Me.lblPBMThera.Size = New System.Drawing.Size(80, 16)
        Me.lblPBMThera.Text = "Alternatives:"
        '
        'lblPBM
        '
        Me.lblPBM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPBM.ForeColor = System.Drawing.Color.Gray
        Me.lblPBM.Location = New System.Drawing.Point(104, 52)
        Me.lblPBM.Size = New System.Drawing.Size(32, 16)
        Me.lblPBM.Text = "PBM/PDP:"
        '
        'lblThera
        '
        Me.lblThera.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblThera.ForeColor = System.Drawing.Color.Gray
        Me.lblThera.Location = New System.Drawing.Point(154, 52)
        Me.lblThera.Size = New System.Drawing.Size(76, 16)
        Me.lblThera.Text = "Therapeutic"
        '
        'rdoPBM
        '
        Me.rdoPBM.Location = New System.Drawing.Point(86, 48)
        Me.rdoPBM.Size = New System.Drawing.Size(16, 20)
        '
        'rdoThera
        '
        Me.rdoThera.Location = New System.Drawing.Point(138, 48)
        Me.rdoThera.Size = New System.Drawing.Size(16, 20)
        '
        'btnDUR
        '
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Location = New System.Drawing.Point(184, 244)
        Me.btnDUR.Size = New System.Drawing.Size(52, 20)
        Me.btnDUR.Text = "DUR"
        '
        'frmDrugAlt
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lbxAlternatives)
        Me.Controls.Add(Me.lblAlternatives)
        Me.Controls.Add(Me.DrugBarCurrent)
        Me.Controls.Add(Me.btnDUR)
        Me.Controls.Add(Me.lblThera)
        Me.Controls.Add(Me.lblPBM)
        Me.Controls.Add(Me.lblPBMThera)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.rdoPBM)
        Me.Controls.Add(Me.rdoThera)
        Me.Text = "Alternatives"

    End Sub

End Class
