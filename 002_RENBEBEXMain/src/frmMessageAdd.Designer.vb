Partial Class frmMessageAdd

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblHigh As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNormal As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPriority As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents rdoNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoHigh As System.Windows.Forms.RadioButton
    Friend WithEvents lblSubject As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtSubject As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lblDescription As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents txtDescription As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSend As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cmbTo As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblTo As RENBEBEX.Classes.Controls.LabelExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblHigh = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNormal = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPriority = New RENBEBEX.Classes.Controls.LabelExt
        Me.rdoNormal = New System.Windows.Forms.RadioButton
        Me.rdoHigh = New System.Windows.Forms.RadioButton
        Me.lblSubject = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtSubject = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lblDescription = New RENBEBEX.Classes.Controls.LabelExt
        Me.txtDescription = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSend = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cmbTo = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblTo = New RENBEBEX.Classes.Controls.LabelExt
        '
        'lblHigh
        '
        Me.lblHigh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHigh.Location = New System.Drawing.Point(184, 32)
        Me.lblHigh.Size = New System.Drawing.Size(32, 16)
        Me.lblHigh.Text = "High"
        '
        'lblNormal
        '
        Me.lblNormal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNormal.Location = New System.Drawing.Point(96, 32)
        Me.lblNormal.Size = New System.Drawing.Size(48, 16)
        Me.lblNormal.Text = "Normal"
        '
        'lblPriority
        '
        Me.lblPriority.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPriority.ForeColor = System.Drawing.Color.Red
        Me.lblPriority.Location = New System.Drawing.Point(4, 32)
        Me.lblPriority.Size = New System.Drawing.Size(52, 16)
        Me.lblPriority.Text = "Priority:"
        '
        'rdoNormal
        '
        Me.rdoNormal.Checked = True
        Me.rdoNormal.Location = New System.Drawing.Point(76, 28)
        Me.rdoNormal.Size = New System.Drawing.Size(16, 20)
        '
        'rdoHigh
        '
        Me.rdoHigh.Location = New System.Drawing.Point(164, 28)
        Me.rdoHigh.Size = New System.Drawing.Size(16, 20)
        '
        'lblSubject
        '
        Me.lblSubject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSubject.ForeColor = System.Drawing.Color.Red
        Me.lblSubject.Location = New System.Drawing.Point(4, 52)
        Me.lblSubject.Size = New System.Drawing.Size(52, 16)
        Me.lblSubject.Text = "Subject:"
        '
        'txtSubject
        '
        Me.txtSubject.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtSubject.Location = New System.Drawing.Point(4, 68)
        Me.txtSubject.Size = New System.Drawing.Size(232, 22)
        Me.txtSubject.strHelpText = Nothing
        Me.txtSubject.Text = ""
        Me.txtSubject.Validation = ""
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDescription.ForeColor = System.Drawing.Color.Red
        Me.lblDescription.Location = New System.Drawing.Point(4, 96)
        Me.lblDescription.Size = New System.Drawing.Size(76, 16)
        Me.lblDescription.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDescription.Location = New System.Drawing.Point(4, 112)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Size = New System.Drawing.Size(232, 128)
        Me.txtDescription.strHelpText = Nothing
        Me.txtDescription.Text = ""
        Me.txtDescription.Validation = ""
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.Text = "Back"
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.SystemColors.Control
        Me.btnSend.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSend.Location = New System.Drawing.Point(184, 244)
        Me.btnSend.Size = New System.Drawing.Size(52, 20)
        Me.btnSend.Text = "Send"
        '
        'cmbTo
        '
        Me.cmbTo.ListBoxHeight = 60
        Me.cmbTo.Location = New System.Drawing.Point(32, 4)
        Me.cmbTo.SelectedRow = 1
        Me.cmbTo.Size = New System.Drawing.Size(204, 22)
        '
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTo.ForeColor = System.Drawing.Color.Red
        Me.lblTo.Location = New System.Drawing.Point(4, 8)
        Me.lblTo.Size = New System.Drawing.Size(26, 16)
        Me.lblTo.Text = "To:"
        '
        'frmMessageAdd
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.cmbTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.rdoNormal)
        Me.Controls.Add(Me.rdoHigh)
        Me.Controls.Add(Me.lblHigh)
        Me.Controls.Add(Me.lblNormal)
        Me.Controls.Add(Me.lblPriority)
        Me.Text = "New Message"

    End Sub

End Class
