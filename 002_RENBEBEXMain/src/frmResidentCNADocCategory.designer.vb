<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentCNADocCategory
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pict_3 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_2 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_1 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_4 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_5 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_6 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_7 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_8 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pnl1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnSummary As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCNALog As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pict_0 As RENBEBEX.Classes.Controls.PictureBoxExt

    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.pict_3 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_2 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_1 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_4 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_5 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_6 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_7 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_8 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pnl1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.pict_0 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.btnSummary = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCNALog = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 232)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(52, 32)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next"
        Me.btnNext.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 32)
        Me.btnBack.TabIndex = 0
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
        Me.ResidentBar.TabIndex = 0
        '
        'pict_3
        '
        Me.pict_3.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_3.Enabled = False
        Me.pict_3.ImageName = "pict_3.gif"
        Me.pict_3.Location = New System.Drawing.Point(4, 71)
        Me.pict_3.Name = "pict_3"
        Me.pict_3.Size = New System.Drawing.Size(66, 60)
        Me.pict_3.TabIndex = 5
        Me.pict_3.Tag = "3"
        Me.pict_3.TagNumber = 3
        Me.pict_3.Text = "3"
        Me.pict_3.Visible = False
        '
        'pict_2
        '
        Me.pict_2.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_2.Enabled = False
        Me.pict_2.ImageName = "pict_2.gif"
        Me.pict_2.Location = New System.Drawing.Point(162, 1)
        Me.pict_2.Name = "pict_2"
        Me.pict_2.Size = New System.Drawing.Size(66, 60)
        Me.pict_2.TabIndex = 4
        Me.pict_2.Tag = "2"
        Me.pict_2.TagNumber = 2
        Me.pict_2.Visible = False
        '
        'pict_1
        '
        Me.pict_1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_1.Enabled = False
        Me.pict_1.ImageName = "pict_1.gif"
        Me.pict_1.Location = New System.Drawing.Point(83, 1)
        Me.pict_1.Name = "pict_1"
        Me.pict_1.Size = New System.Drawing.Size(66, 60)
        Me.pict_1.TabIndex = 3
        Me.pict_1.Tag = "1"
        Me.pict_1.TagNumber = 1
        Me.pict_1.Text = "2"
        Me.pict_1.Visible = False
        '
        'pict_4
        '
        Me.pict_4.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_4.Enabled = False
        Me.pict_4.ImageName = "pict_4.gif"
        Me.pict_4.Location = New System.Drawing.Point(83, 71)
        Me.pict_4.Name = "pict_4"
        Me.pict_4.Size = New System.Drawing.Size(66, 60)
        Me.pict_4.TabIndex = 6
        Me.pict_4.Tag = "4"
        Me.pict_4.TagNumber = 4
        Me.pict_4.Visible = False
        '
        'pict_5
        '
        Me.pict_5.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_5.Enabled = False
        Me.pict_5.ImageName = "pict_5.gif"
        Me.pict_5.Location = New System.Drawing.Point(162, 71)
        Me.pict_5.Name = "pict_5"
        Me.pict_5.Size = New System.Drawing.Size(66, 60)
        Me.pict_5.TabIndex = 7
        Me.pict_5.Tag = "5"
        Me.pict_5.TagNumber = 5
        Me.pict_5.Visible = False
        '
        'pict_6
        '
        Me.pict_6.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_6.Enabled = False
        Me.pict_6.ImageName = "pict_6.gif"
        Me.pict_6.Location = New System.Drawing.Point(4, 141)
        Me.pict_6.Name = "pict_6"
        Me.pict_6.Size = New System.Drawing.Size(66, 60)
        Me.pict_6.TabIndex = 8
        Me.pict_6.Tag = "6"
        Me.pict_6.TagNumber = 6
        Me.pict_6.Visible = False
        '
        'pict_7
        '
        Me.pict_7.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_7.Enabled = False
        Me.pict_7.ImageName = "pict_7.gif"
        Me.pict_7.Location = New System.Drawing.Point(83, 141)
        Me.pict_7.Name = "pict_7"
        Me.pict_7.Size = New System.Drawing.Size(66, 60)
        Me.pict_7.TabIndex = 4
        Me.pict_7.Tag = "7"
        Me.pict_7.TagNumber = 7
        Me.pict_7.Visible = False
        '
        'pict_8
        '
        Me.pict_8.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_8.Enabled = False
        Me.pict_8.ImageName = "pict_8.gif"
        Me.pict_8.Location = New System.Drawing.Point(162, 141)
        Me.pict_8.Name = "pict_8"
        Me.pict_8.Size = New System.Drawing.Size(66, 60)
        Me.pict_8.TabIndex = 3
        Me.pict_8.Tag = "8"
        Me.pict_8.TagNumber = 8
        Me.pict_8.Visible = False
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.Color.White
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl1.Controls.Add(Me.pict_8)
        Me.pnl1.Controls.Add(Me.pict_7)
        Me.pnl1.Controls.Add(Me.pict_6)
        Me.pnl1.Controls.Add(Me.pict_5)
        Me.pnl1.Controls.Add(Me.pict_4)
        Me.pnl1.Controls.Add(Me.pict_1)
        Me.pnl1.Controls.Add(Me.pict_2)
        Me.pnl1.Controls.Add(Me.pict_3)
        Me.pnl1.Controls.Add(Me.pict_0)
        Me.pnl1.Location = New System.Drawing.Point(3, 22)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(233, 207)
        '
        'pict_0
        '
        Me.pict_0.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pict_0.Enabled = False
        Me.pict_0.ImageName = "pict_0.gif"
        Me.pict_0.Location = New System.Drawing.Point(4, 1)
        Me.pict_0.Name = "pict_0"
        Me.pict_0.Size = New System.Drawing.Size(66, 60)
        Me.pict_0.TabIndex = 2
        Me.pict_0.Tag = "0"
        Me.pict_0.TagNumber = 0
        Me.pict_0.Text = "0"
        Me.pict_0.Visible = False
        '
        'btnSummary
        '
        Me.btnSummary.BackColor = System.Drawing.SystemColors.Control
        Me.btnSummary.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSummary.Location = New System.Drawing.Point(120, 232)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Size = New System.Drawing.Size(63, 32)
        Me.btnSummary.TabIndex = 4
        Me.btnSummary.Text = "Summary"
        '
        'btnCNALog
        '
        Me.btnCNALog.BackColor = System.Drawing.SystemColors.Control
        Me.btnCNALog.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCNALog.Location = New System.Drawing.Point(57, 232)
        Me.btnCNALog.Name = "btnCNALog"
        Me.btnCNALog.Size = New System.Drawing.Size(62, 32)
        Me.btnCNALog.TabIndex = 6
        Me.btnCNALog.Text = "CNA Log"
        '
        'frmResidentCNADocCategory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.btnCNALog)
        Me.Controls.Add(Me.btnSummary)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Name = "frmResidentCNADocCategory"
        Me.Text = "frmResidentCNADocCategory"
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
