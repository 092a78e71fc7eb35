Partial Public Class frmRequestNew
    Inherits Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
#Region "Windows Form Designer generated code"
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.cbxPhysician = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblType = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtFindings = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblFindings = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnQueue = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'cbxPhysician
        '
        Me.cbxPhysician.Enabled = False
        Me.cbxPhysician.ListBoxHeight = 60
        Me.cbxPhysician.Location = New System.Drawing.Point(72, 28)
        Me.cbxPhysician.SelectedRow = 0
        Me.cbxPhysician.Size = New System.Drawing.Size(164, 21)
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Red
        Me.lblPhysician.Location = New System.Drawing.Point(4, 32)
        Me.lblPhysician.Size = New System.Drawing.Size(64, 14)
        Me.lblPhysician.Text = "Physician:"
        '
        'cbxType
        '
        Me.cbxType.Enabled = False
        Me.cbxType.ListBoxHeight = 60
        Me.cbxType.Location = New System.Drawing.Point(72, 52)
        Me.cbxType.SelectedRow = 0
        Me.cbxType.Size = New System.Drawing.Size(164, 21)
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblType.ForeColor = System.Drawing.Color.Red
        Me.lblType.Location = New System.Drawing.Point(4, 56)
        Me.lblType.Size = New System.Drawing.Size(40, 14)
        Me.lblType.Text = "Type:"
        '
        'txtFindings
        '
        Me.txtFindings.BackColor = System.Drawing.Color.White
        Me.txtFindings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtFindings.ForeColor = System.Drawing.Color.Black
        Me.txtFindings.Location = New System.Drawing.Point(4, 96)
        Me.txtFindings.Multiline = True
        Me.txtFindings.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFindings.Size = New System.Drawing.Size(232, 144)
        Me.txtFindings.strHelpText = Nothing
        Me.txtFindings.Text = ""
        '
        'lblFindings
        '
        Me.lblFindings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFindings.ForeColor = System.Drawing.Color.Red
        Me.lblFindings.Location = New System.Drawing.Point(4, 80)
        Me.lblFindings.Size = New System.Drawing.Size(104, 14)
        Me.lblFindings.Text = "Clinical Findings:"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnQueue
        '
        Me.btnQueue.BackColor = System.Drawing.SystemColors.Control
        Me.btnQueue.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnQueue.Location = New System.Drawing.Point(180, 244)
        Me.btnQueue.Size = New System.Drawing.Size(56, 20)
        Me.btnQueue.Text = "Queue"
        '
        'frmRequestNew
        '
        Me.ClientSize = New System.Drawing.Size(240, 269)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnQueue)
        Me.Controls.Add(Me.txtFindings)
        Me.Controls.Add(Me.lblFindings)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cbxPhysician)
        Me.Controls.Add(Me.lblPhysician)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Request Order"

    End Sub
#End Region

    Friend WithEvents cbxPhysician As Classes.Controls.ComboBoxExt
    Friend WithEvents lblPhysician As Classes.Controls.LabelExt
    Friend WithEvents cbxType As Classes.Controls.ComboBoxExt
    Friend WithEvents lblType As Classes.Controls.LabelExt
    Friend WithEvents txtFindings As Classes.Controls.TextBoxExt
    Friend WithEvents lblFindings As Classes.Controls.LabelExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents btnQueue As Classes.Controls.ButtonExt

End Class
