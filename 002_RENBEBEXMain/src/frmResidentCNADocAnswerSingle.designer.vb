Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentCNADocAnswerSingle
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.btn_7 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_6 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_5 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_4 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_3 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_2 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_1 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_0 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblDataPoint = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(125, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 32)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.Color.White
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl1.Controls.Add(Me.btn_7)
        Me.pnl1.Controls.Add(Me.btn_6)
        Me.pnl1.Controls.Add(Me.btn_5)
        Me.pnl1.Controls.Add(Me.btn_4)
        Me.pnl1.Controls.Add(Me.btn_3)
        Me.pnl1.Controls.Add(Me.btn_2)
        Me.pnl1.Controls.Add(Me.btn_1)
        Me.pnl1.Controls.Add(Me.btn_0)
        Me.pnl1.Location = New System.Drawing.Point(4, 55)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(232, 173)
        '
        'btn_7
        '
        Me.btn_7.BackColor = System.Drawing.Color.White
        Me.btn_7.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_7.Enabled = False
        Me.btn_7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_7.Location = New System.Drawing.Point(124, 131)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(108, 40)
        Me.btn_7.TabIndex = 13
        Me.btn_7.Tag = "7"
        Me.btn_7.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_7.Visible = False
        '
        'btn_6
        '
        Me.btn_6.BackColor = System.Drawing.Color.White
        Me.btn_6.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_6.Enabled = False
        Me.btn_6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_6.Location = New System.Drawing.Point(0, 131)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(108, 40)
        Me.btn_6.TabIndex = 12
        Me.btn_6.Tag = "6"
        Me.btn_6.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_6.Visible = False
        '
        'btn_5
        '
        Me.btn_5.BackColor = System.Drawing.Color.White
        Me.btn_5.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_5.Enabled = False
        Me.btn_5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_5.Location = New System.Drawing.Point(124, 88)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(108, 40)
        Me.btn_5.TabIndex = 11
        Me.btn_5.Tag = "5"
        Me.btn_5.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_5.Visible = False
        '
        'btn_4
        '
        Me.btn_4.BackColor = System.Drawing.Color.White
        Me.btn_4.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_4.Enabled = False
        Me.btn_4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_4.Location = New System.Drawing.Point(0, 88)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(108, 40)
        Me.btn_4.TabIndex = 10
        Me.btn_4.Tag = "4"
        Me.btn_4.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_4.Visible = False
        '
        'btn_3
        '
        Me.btn_3.BackColor = System.Drawing.Color.White
        Me.btn_3.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_3.Enabled = False
        Me.btn_3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_3.Location = New System.Drawing.Point(124, 45)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(108, 40)
        Me.btn_3.TabIndex = 9
        Me.btn_3.Tag = "3"
        Me.btn_3.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_3.Visible = False
        '
        'btn_2
        '
        Me.btn_2.BackColor = System.Drawing.Color.White
        Me.btn_2.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_2.Enabled = False
        Me.btn_2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_2.Location = New System.Drawing.Point(0, 45)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(108, 40)
        Me.btn_2.TabIndex = 8
        Me.btn_2.Tag = "2"
        Me.btn_2.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_2.Visible = False
        '
        'btn_1
        '
        Me.btn_1.BackColor = System.Drawing.Color.White
        Me.btn_1.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_1.Enabled = False
        Me.btn_1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_1.Location = New System.Drawing.Point(124, 2)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(108, 40)
        Me.btn_1.TabIndex = 7
        Me.btn_1.Tag = "1"
        Me.btn_1.Text = "Answer choice#2"
        Me.btn_1.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_1.Visible = False
        '
        'btn_0
        '
        Me.btn_0.BackColor = System.Drawing.Color.White
        Me.btn_0.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_0.Enabled = False
        Me.btn_0.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_0.Location = New System.Drawing.Point(0, 2)
        Me.btn_0.Name = "btn_0"
        Me.btn_0.Size = New System.Drawing.Size(108, 40)
        Me.btn_0.TabIndex = 6
        Me.btn_0.Tag = "0"
        Me.btn_0.Text = "Answer choice#1"
        Me.btn_0.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.Left
        Me.btn_0.Visible = False
        '
        'lblDataPoint
        '
        Me.lblDataPoint.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblDataPoint.ForeColor = System.Drawing.Color.Black
        Me.lblDataPoint.Location = New System.Drawing.Point(3, 21)
        Me.lblDataPoint.Name = "lblDataPoint"
        Me.lblDataPoint.Size = New System.Drawing.Size(233, 31)
        Me.lblDataPoint.TabIndex = 10
        Me.lblDataPoint.Tag = "0"
        Me.lblDataPoint.Text = "DataPoint Name"
        Me.lblDataPoint.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Trailing
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(185, 232)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(52, 32)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(64, 232)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(52, 32)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 32)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "Back"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 1)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 15
        '
        'frmResidentCNADocAnswerSingle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lblDataPoint)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNADocAnswerSingle"
        Me.Text = "frmResidentCNADocAnswerSingle"
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnl1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btn_5 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_4 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_3 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_2 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_1 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_0 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDataPoint As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btn_7 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_6 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
End Class
