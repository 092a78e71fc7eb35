Option Strict On
Option Explicit On

Partial Public Class frmSelectAssignment
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Forms Designer
    'It can be modified using the Windows Forms Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblUnit As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxUnit As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblFacil As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxAssign As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblAssign As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxShift As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblShift As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxFacility As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents chkAllDays As System.Windows.Forms.CheckBox
    Friend WithEvents lblAllDays As RENBEBEX.Classes.Controls.LabelExt
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.cbxFacility = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFacil = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxAssign = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblAssign = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxShift = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblShift = New RENBEBEX.Classes.Controls.LabelExt
        Me.chkAllDays = New System.Windows.Forms.CheckBox
        Me.lblAllDays = New RENBEBEX.Classes.Controls.LabelExt
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(168, 232)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(68, 32)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(68, 32)
        Me.btnBack.TabIndex = 9
        Me.btnBack.Text = "Back"
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 39)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(56, 14)
        Me.lblUnit.TabIndex = 7
        Me.lblUnit.Text = "Unit:"
        '
        'cbxUnit
        '
        Me.cbxUnit.Enabled = False
        Me.cbxUnit.ListBoxHeight = 60
        Me.cbxUnit.Location = New System.Drawing.Point(48, 35)
        Me.cbxUnit.Name = "cbxUnit"
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(188, 25)
        Me.cbxUnit.TabIndex = 6
        '
        'cbxFacility
        '
        Me.cbxFacility.Enabled = False
        Me.cbxFacility.ListBoxHeight = 60
        Me.cbxFacility.Location = New System.Drawing.Point(48, 7)
        Me.cbxFacility.Name = "cbxFacility"
        Me.cbxFacility.SelectedRow = 0
        Me.cbxFacility.Size = New System.Drawing.Size(188, 25)
        Me.cbxFacility.TabIndex = 4
        '
        'lblFacil
        '
        Me.lblFacil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFacil.Location = New System.Drawing.Point(4, 7)
        Me.lblFacil.Name = "lblFacil"
        Me.lblFacil.Size = New System.Drawing.Size(56, 14)
        Me.lblFacil.TabIndex = 5
        Me.lblFacil.Text = "Facil:"
        '
        'cbxAssign
        '
        Me.cbxAssign.Enabled = False
        Me.cbxAssign.ListBoxHeight = 60
        Me.cbxAssign.Location = New System.Drawing.Point(48, 113)
        Me.cbxAssign.Name = "cbxAssign"
        Me.cbxAssign.SelectedRow = 0
        Me.cbxAssign.Size = New System.Drawing.Size(188, 25)
        Me.cbxAssign.TabIndex = 2
        '
        'lblAssign
        '
        Me.lblAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAssign.Location = New System.Drawing.Point(4, 121)
        Me.lblAssign.Name = "lblAssign"
        Me.lblAssign.Size = New System.Drawing.Size(56, 14)
        Me.lblAssign.TabIndex = 3
        Me.lblAssign.Text = "Assign:"
        '
        'cbxShift
        '
        Me.cbxShift.Enabled = False
        Me.cbxShift.ListBoxHeight = 60
        Me.cbxShift.Location = New System.Drawing.Point(48, 63)
        Me.cbxShift.Name = "cbxShift"
        Me.cbxShift.SelectedRow = 0
        Me.cbxShift.Size = New System.Drawing.Size(188, 25)
        Me.cbxShift.TabIndex = 0
        '
        'lblShift
        '
        Me.lblShift.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblShift.Location = New System.Drawing.Point(4, 71)
        Me.lblShift.Name = "lblShift"
        Me.lblShift.Size = New System.Drawing.Size(56, 14)
        Me.lblShift.TabIndex = 1
        Me.lblShift.Text = "Shift:"
        '
        'chkAllDays
        '
        Me.chkAllDays.Enabled = False
        Me.chkAllDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkAllDays.Location = New System.Drawing.Point(48, 91)
        Me.chkAllDays.Name = "chkAllDays"
        Me.chkAllDays.Size = New System.Drawing.Size(16, 20)
        Me.chkAllDays.TabIndex = 30
        '
        'lblAllDays
        '
        Me.lblAllDays.BorderColor = System.Drawing.SystemColors.GrayText
        Me.lblAllDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAllDays.Location = New System.Drawing.Point(70, 93)
        Me.lblAllDays.Name = "lblAllDays"
        Me.lblAllDays.Size = New System.Drawing.Size(112, 16)
        Me.lblAllDays.TabIndex = 31
        Me.lblAllDays.Text = "Include All Days?"
        Me.lblAllDays.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'frmSelectAssignment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.chkAllDays)
        Me.Controls.Add(Me.lblAllDays)
        Me.Controls.Add(Me.cbxShift)
        Me.Controls.Add(Me.lblShift)
        Me.Controls.Add(Me.cbxAssign)
        Me.Controls.Add(Me.lblAssign)
        Me.Controls.Add(Me.cbxFacility)
        Me.Controls.Add(Me.lblFacil)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Name = "frmSelectAssignment"
        Me.Text = "Select Unit Assignment"
        Me.ResumeLayout(False)

    End Sub

End Class
