Partial Public Class frmResidentCNACategoryList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents pnl1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pict_5 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_4 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_1 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_2 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_3 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pict_0 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents btnLOA As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.pnl1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.pict_5 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_4 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_1 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_2 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_3 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pict_0 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.btnLOA = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(68, 32)
        Me.btnBack.TabIndex = 14
        Me.btnBack.Text = "Back"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 2)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 0
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.Color.White
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl1.Controls.Add(Me.pict_5)
        Me.pnl1.Controls.Add(Me.pict_4)
        Me.pnl1.Controls.Add(Me.pict_1)
        Me.pnl1.Controls.Add(Me.pict_2)
        Me.pnl1.Controls.Add(Me.pict_3)
        Me.pnl1.Controls.Add(Me.pict_0)
        Me.pnl1.Location = New System.Drawing.Point(4, 23)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(233, 205)
        '
        'pict_5
        '
        Me.pict_5.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_5.Enabled = False
        Me.pict_5.ImageName = "Button_5.gif"
        Me.pict_5.Location = New System.Drawing.Point(161, 105)
        Me.pict_5.Name = "pict_5"
        Me.pict_5.Size = New System.Drawing.Size(66, 60)
        Me.pict_5.TabIndex = 19
        Me.pict_5.Visible = False
        '
        'pict_4
        '
        Me.pict_4.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_4.Enabled = False
        Me.pict_4.ImageName = "Button_4.gif"
        Me.pict_4.Location = New System.Drawing.Point(85, 105)
        Me.pict_4.Name = "pict_4"
        Me.pict_4.Size = New System.Drawing.Size(66, 60)
        Me.pict_4.TabIndex = 20
        Me.pict_4.Visible = False
        '
        'pict_1
        '
        Me.pict_1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_1.Enabled = False
        Me.pict_1.ImageName = "Button_1.gif"
        Me.pict_1.Location = New System.Drawing.Point(85, 6)
        Me.pict_1.Name = "pict_1"
        Me.pict_1.Size = New System.Drawing.Size(66, 60)
        Me.pict_1.TabIndex = 21
        Me.pict_1.Visible = False
        '
        'pict_2
        '
        Me.pict_2.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_2.Enabled = False
        Me.pict_2.ImageName = "Button_2.gif"
        Me.pict_2.Location = New System.Drawing.Point(161, 6)
        Me.pict_2.Name = "pict_2"
        Me.pict_2.Size = New System.Drawing.Size(66, 60)
        Me.pict_2.TabIndex = 22
        Me.pict_2.Visible = False
        '
        'pict_3
        '
        Me.pict_3.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_3.Enabled = False
        Me.pict_3.ImageName = "Button_3.gif"
        Me.pict_3.Location = New System.Drawing.Point(8, 105)
        Me.pict_3.Name = "pict_3"
        Me.pict_3.Size = New System.Drawing.Size(66, 60)
        Me.pict_3.TabIndex = 23
        Me.pict_3.Visible = False
        '
        'pict_0
        '
        Me.pict_0.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pict_0.Enabled = False
        Me.pict_0.ImageName = "Button_0.gif"
        Me.pict_0.Location = New System.Drawing.Point(8, 6)
        Me.pict_0.Name = "pict_0"
        Me.pict_0.Size = New System.Drawing.Size(66, 60)
        Me.pict_0.TabIndex = 24
        Me.pict_0.Visible = False
        '
        'btnLOA
        '
        Me.btnLOA.BackColor = System.Drawing.SystemColors.Control
        Me.btnLOA.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnLOA.Enabled = False
        Me.btnLOA.Location = New System.Drawing.Point(169, 232)
        Me.btnLOA.Name = "btnLOA"
        Me.btnLOA.Size = New System.Drawing.Size(68, 32)
        Me.btnLOA.TabIndex = 31
        Me.btnLOA.Text = "LOA/Hosp"
        '
        'frmResidentCNACategoryList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnLOA)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnl1)
        Me.Name = "frmResidentCNACategoryList"
        Me.Text = "CNA Assignments"
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
