Partial Public Class frmDiagnosisDetails
  Inherits RENBEBEX.Classes.Controls.FormExt

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

#Region " Windows Form Designer generated code "
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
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
  Friend WithEvents txtICD9 As RENBEBEX.Classes.Controls.TextBoxExt
  Friend WithEvents lblICD9 As RENBEBEX.Classes.Controls.LabelExt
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
    Me.txtICD9 = New RENBEBEX.Classes.Controls.TextBoxExt
    Me.lblICD9 = New RENBEBEX.Classes.Controls.LabelExt
    Me.SuspendLayout()
    '
    'ResidentBar
    '
    Me.ResidentBar.AutoFocus = True
    Me.ResidentBar.LabelLeft = 8
    Me.ResidentBar.Location = New System.Drawing.Point(4, 4)
    Me.ResidentBar.Name = "ResidentBar"
    Me.ResidentBar.ResidentOverride = Nothing
    Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
    Me.ResidentBar.TabIndex = 17
    '
    'lblCode
    '
    Me.lblCode.ForeColor = System.Drawing.Color.Red
    Me.lblCode.Location = New System.Drawing.Point(4, 56)
    Me.lblCode.Name = "lblCode"
    Me.lblCode.Size = New System.Drawing.Size(56, 14)
    Me.lblCode.TabIndex = 16
    Me.lblCode.Text = "Dx:"
    '
    'btnCancel
    '
    Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
    Me.btnCancel.Location = New System.Drawing.Point(4, 244)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(52, 20)
    Me.btnCancel.TabIndex = 15
    Me.btnCancel.Text = "Cancel"
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.SystemColors.Control
    Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
    Me.btnSave.Location = New System.Drawing.Point(184, 244)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(52, 20)
    Me.btnSave.TabIndex = 14
    Me.btnSave.Text = "Save"
    '
    'btnSearch
    '
    Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
    Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
    Me.btnSearch.Location = New System.Drawing.Point(176, 76)
    Me.btnSearch.Name = "btnSearch"
    Me.btnSearch.Size = New System.Drawing.Size(60, 20)
    Me.btnSearch.TabIndex = 13
    Me.btnSearch.Text = "Search"
    '
    'lblActive
    '
    Me.lblActive.ForeColor = System.Drawing.Color.Red
    Me.lblActive.Location = New System.Drawing.Point(4, 102)
    Me.lblActive.Name = "lblActive"
    Me.lblActive.Size = New System.Drawing.Size(56, 14)
    Me.lblActive.TabIndex = 12
    Me.lblActive.Text = "Active:"
    '
    'lblPhys
    '
    Me.lblPhys.Location = New System.Drawing.Point(4, 150)
    Me.lblPhys.Name = "lblPhys"
    Me.lblPhys.Size = New System.Drawing.Size(56, 14)
    Me.lblPhys.TabIndex = 11
    Me.lblPhys.Text = "Phys:"
    '
    'lblInactive
    '
    Me.lblInactive.Location = New System.Drawing.Point(76, 126)
    Me.lblInactive.Name = "lblInactive"
    Me.lblInactive.Size = New System.Drawing.Size(72, 14)
    Me.lblInactive.TabIndex = 10
    Me.lblInactive.Text = "Inactivated?"
    '
    'txtDateActiveValue
    '
    Me.txtDateActiveValue.Location = New System.Drawing.Point(56, 98)
    Me.txtDateActiveValue.Name = "txtDateActiveValue"
    Me.txtDateActiveValue.Size = New System.Drawing.Size(76, 21)
    Me.txtDateActiveValue.TabIndex = 9
    Me.txtDateActiveValue.Validation = "Date"
    '
    'txtDateInactiveValue
    '
    Me.txtDateInactiveValue.Location = New System.Drawing.Point(156, 122)
    Me.txtDateInactiveValue.Name = "txtDateInactiveValue"
    Me.txtDateInactiveValue.Size = New System.Drawing.Size(72, 21)
    Me.txtDateInactiveValue.TabIndex = 8
    Me.txtDateInactiveValue.Validation = "Date"
    '
    'lblNotes
    '
    Me.lblNotes.Location = New System.Drawing.Point(4, 170)
    Me.lblNotes.Name = "lblNotes"
    Me.lblNotes.Size = New System.Drawing.Size(44, 14)
    Me.lblNotes.TabIndex = 7
    Me.lblNotes.Text = "Notes:"
    '
    'txtNotes
    '
    Me.txtNotes.BackColor = System.Drawing.Color.White
    Me.txtNotes.ForeColor = System.Drawing.Color.Black
    Me.txtNotes.Location = New System.Drawing.Point(56, 170)
    Me.txtNotes.Multiline = True
    Me.txtNotes.Name = "txtNotes"
    Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtNotes.Size = New System.Drawing.Size(180, 48)
    Me.txtNotes.TabIndex = 18
    '
    'txtCodeDescription
    '
    Me.txtCodeDescription.Location = New System.Drawing.Point(56, 52)
    Me.txtCodeDescription.Name = "txtCodeDescription"
    Me.txtCodeDescription.ReadOnly = True
    Me.txtCodeDescription.Size = New System.Drawing.Size(180, 21)
    Me.txtCodeDescription.TabIndex = 6
    '
    'cbxPhysician
    '
    Me.cbxPhysician.ListBoxHeight = 60
    Me.cbxPhysician.Location = New System.Drawing.Point(56, 146)
    Me.cbxPhysician.Name = "cbxPhysician"
    Me.cbxPhysician.SelectedRow = 0
    Me.cbxPhysician.Size = New System.Drawing.Size(180, 21)
    Me.cbxPhysician.TabIndex = 5
    '
    'chkInactivated
    '
    Me.chkInactivated.Location = New System.Drawing.Point(56, 126)
    Me.chkInactivated.Name = "chkInactivated"
    Me.chkInactivated.Size = New System.Drawing.Size(16, 16)
    Me.chkInactivated.TabIndex = 4
    '
    'chkPrimary
    '
    Me.chkPrimary.Location = New System.Drawing.Point(56, 224)
    Me.chkPrimary.Name = "chkPrimary"
    Me.chkPrimary.Size = New System.Drawing.Size(16, 16)
    Me.chkPrimary.TabIndex = 2
    '
    'lblPrimary
    '
    Me.lblPrimary.Location = New System.Drawing.Point(76, 224)
    Me.lblPrimary.Name = "lblPrimary"
    Me.lblPrimary.Size = New System.Drawing.Size(92, 14)
    Me.lblPrimary.TabIndex = 3
    Me.lblPrimary.Text = "Primary"
    '
    'txtICD9
    '
    Me.txtICD9.Location = New System.Drawing.Point(56, 27)
    Me.txtICD9.Name = "txtICD9"
    Me.txtICD9.ReadOnly = True
    Me.txtICD9.Size = New System.Drawing.Size(76, 21)
    Me.txtICD9.TabIndex = 1
    Me.txtICD9.Validation = "Date"
    '
    'lblICD9
    '
    Me.lblICD9.Location = New System.Drawing.Point(0, 31)
    Me.lblICD9.Name = "lblICD9"
    Me.lblICD9.Size = New System.Drawing.Size(52, 14)
    Me.lblICD9.TabIndex = 0
    Me.lblICD9.Text = "ICD9:"
    '
    'frmDiagnosisDetails
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.ClientSize = New System.Drawing.Size(240, 267)
    Me.Controls.Add(Me.lblICD9)
    Me.Controls.Add(Me.txtICD9)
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
    Me.Name = "frmDiagnosisDetails"
    Me.Text = "Diagnosis Details"
    Me.ResumeLayout(False)

  End Sub

#End Region

End Class
