Partial Class frmRxIcons
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents PanelExt1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblForm10DAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm10DAW As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblForm30NoDAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm30NoDAW As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblForm30DAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm30DAW As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblForm60NoDAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm60NoDAW As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblFormularyStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblForm60DAW As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm60DAW As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents PanelExt2 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lblDUR4 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxDUR4 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblDUR3 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxDUR3 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblDUR2 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxDUR2 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblDUR As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblDUR1 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxDUR1 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblForm5 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm5 As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblForm0 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pbxForm0 As RENBEBEX.Classes.Controls.PictureBoxExt
    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.PanelExt1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblForm5 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm5 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblForm10DAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm10DAW = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblForm30NoDAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm30NoDAW = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblForm30DAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm30DAW = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblForm60NoDAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm60NoDAW = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblFormularyStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblForm60DAW = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm60DAW = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.PanelExt2 = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblDUR4 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxDUR4 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblDUR3 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxDUR3 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblDUR2 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxDUR2 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblDUR = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDUR1 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxDUR1 = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblForm0 = New RENBEBEX.Classes.Controls.LabelExt
        Me.pbxForm0 = New RENBEBEX.Classes.Controls.PictureBoxExt
        '
        'frmRxIcons
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.PanelExt2)
        Me.Controls.Add(Me.PanelExt1)
        Me.Controls.Add(Me.btnBack)
        Me.Text = "Icon Legend"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'PanelExt1
        '
        Me.PanelExt1.Controls.Add(Me.lblForm0)
        Me.PanelExt1.Controls.Add(Me.pbxForm0)
        Me.PanelExt1.Controls.Add(Me.lblForm5)
        Me.PanelExt1.Controls.Add(Me.pbxForm5)
        Me.PanelExt1.Controls.Add(Me.lblForm10DAW)
        Me.PanelExt1.Controls.Add(Me.pbxForm10DAW)
        Me.PanelExt1.Controls.Add(Me.lblForm30NoDAW)
        Me.PanelExt1.Controls.Add(Me.pbxForm30NoDAW)
        Me.PanelExt1.Controls.Add(Me.lblForm30DAW)
        Me.PanelExt1.Controls.Add(Me.pbxForm30DAW)
        Me.PanelExt1.Controls.Add(Me.lblForm60NoDAW)
        Me.PanelExt1.Controls.Add(Me.pbxForm60NoDAW)
        Me.PanelExt1.Controls.Add(Me.lblFormularyStatus)
        Me.PanelExt1.Controls.Add(Me.lblForm60DAW)
        Me.PanelExt1.Controls.Add(Me.pbxForm60DAW)
        Me.PanelExt1.Location = New System.Drawing.Point(4, 98)
        Me.PanelExt1.Size = New System.Drawing.Size(232, 140)
        '
        'lblForm5
        '
        Me.lblForm5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm5.ForeColor = System.Drawing.Color.Gray
        Me.lblForm5.Location = New System.Drawing.Point(24, 104)
        Me.lblForm5.Size = New System.Drawing.Size(172, 16)
        Me.lblForm5.Text = "Not Reimbursable"
        '
        'pbxForm5
        '
        Me.pbxForm5.AutoFocus = False
        Me.pbxForm5.ImageName = "Form5DAW.gif"
        Me.pbxForm5.Location = New System.Drawing.Point(6, 104)
        Me.pbxForm5.Size = New System.Drawing.Size(15, 15)
        '
        'lblForm10DAW
        '
        Me.lblForm10DAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm10DAW.ForeColor = System.Drawing.Color.Gray
        Me.lblForm10DAW.Location = New System.Drawing.Point(24, 88)
        Me.lblForm10DAW.Size = New System.Drawing.Size(172, 16)
        Me.lblForm10DAW.Text = "Not On Formulary"
        '
        'pbxForm10DAW
        '
        Me.pbxForm10DAW.AutoFocus = False
        Me.pbxForm10DAW.ImageName = "Form10DAW.gif"
        Me.pbxForm10DAW.Location = New System.Drawing.Point(6, 88)
        Me.pbxForm10DAW.Size = New System.Drawing.Size(22, 15)
        '
        'lblForm30NoDAW
        '
        Me.lblForm30NoDAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm30NoDAW.ForeColor = System.Drawing.Color.Gray
        Me.lblForm30NoDAW.Location = New System.Drawing.Point(24, 72)
        Me.lblForm30NoDAW.Size = New System.Drawing.Size(204, 16)
        Me.lblForm30NoDAW.Text = "On Formulary if prescribed generically"
        '
        'pbxForm30NoDAW
        '
        Me.pbxForm30NoDAW.AutoFocus = False
        Me.pbxForm30NoDAW.ImageName = "Form30NoDAW.gif"
        Me.pbxForm30NoDAW.Location = New System.Drawing.Point(5, 72)
        Me.pbxForm30NoDAW.Size = New System.Drawing.Size(19, 15)
        '
        'lblForm30DAW
        '
        Me.lblForm30DAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm30DAW.ForeColor = System.Drawing.Color.Gray
        Me.lblForm30DAW.Location = New System.Drawing.Point(24, 56)
        Me.lblForm30DAW.Size = New System.Drawing.Size(172, 16)
        Me.lblForm30DAW.Text = "On Formulary"
        '
        'pbxForm30DAW
        '
        Me.pbxForm30DAW.AutoFocus = False
        Me.pbxForm30DAW.ImageName = "Form30DAW.gif"
        Me.pbxForm30DAW.Location = New System.Drawing.Point(5, 56)
        Me.pbxForm30DAW.Size = New System.Drawing.Size(19, 15)
        '
        'lblForm60NoDAW
        '
        Me.lblForm60NoDAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm60NoDAW.ForeColor = System.Drawing.Color.Gray
        Me.lblForm60NoDAW.Location = New System.Drawing.Point(24, 40)
        Me.lblForm60NoDAW.Size = New System.Drawing.Size(192, 16)
        Me.lblForm60NoDAW.Text = "Preferred if prescribed generically"
        '
        'pbxForm60NoDAW
        '
        Me.pbxForm60NoDAW.AutoFocus = False
        Me.pbxForm60NoDAW.ImageName = "Form60NoDAW.gif"
        Me.pbxForm60NoDAW.Location = New System.Drawing.Point(5, 40)
        Me.pbxForm60NoDAW.Size = New System.Drawing.Size(19, 15)
        '
        'lblFormularyStatus
        '
        Me.lblFormularyStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFormularyStatus.ForeColor = System.Drawing.Color.Gray
        Me.lblFormularyStatus.Location = New System.Drawing.Point(44, 4)
        Me.lblFormularyStatus.Size = New System.Drawing.Size(132, 16)
        Me.lblFormularyStatus.Text = "Formulary Status"
        '
        'lblForm60DAW
        '
        Me.lblForm60DAW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm60DAW.ForeColor = System.Drawing.Color.Gray
        Me.lblForm60DAW.Location = New System.Drawing.Point(24, 24)
        Me.lblForm60DAW.Size = New System.Drawing.Size(172, 16)
        Me.lblForm60DAW.Text = "Preferred"
        '
        'pbxForm60DAW
        '
        Me.pbxForm60DAW.AutoFocus = False
        Me.pbxForm60DAW.ImageName = "Form60DAW.gif"
        Me.pbxForm60DAW.Location = New System.Drawing.Point(5, 24)
        Me.pbxForm60DAW.Size = New System.Drawing.Size(19, 15)
        '
        'PanelExt2
        '
        Me.PanelExt2.Controls.Add(Me.lblDUR4)
        Me.PanelExt2.Controls.Add(Me.pbxDUR4)
        Me.PanelExt2.Controls.Add(Me.lblDUR3)
        Me.PanelExt2.Controls.Add(Me.pbxDUR3)
        Me.PanelExt2.Controls.Add(Me.lblDUR2)
        Me.PanelExt2.Controls.Add(Me.pbxDUR2)
        Me.PanelExt2.Controls.Add(Me.lblDUR)
        Me.PanelExt2.Controls.Add(Me.lblDUR1)
        Me.PanelExt2.Controls.Add(Me.pbxDUR1)
        Me.PanelExt2.Location = New System.Drawing.Point(4, 4)
        Me.PanelExt2.Size = New System.Drawing.Size(232, 92)
        '
        'lblDUR4
        '
        Me.lblDUR4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDUR4.ForeColor = System.Drawing.Color.Gray
        Me.lblDUR4.Location = New System.Drawing.Point(24, 72)
        Me.lblDUR4.Size = New System.Drawing.Size(172, 16)
        Me.lblDUR4.Text = "Informational Alert"
        '
        'pbxDUR4
        '
        Me.pbxDUR4.AutoFocus = False
        Me.pbxDUR4.ImageName = "Dur4.gif"
        Me.pbxDUR4.Location = New System.Drawing.Point(5, 72)
        Me.pbxDUR4.Size = New System.Drawing.Size(15, 15)
        '
        'lblDUR3
        '
        Me.lblDUR3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDUR3.ForeColor = System.Drawing.Color.Gray
        Me.lblDUR3.Location = New System.Drawing.Point(24, 56)
        Me.lblDUR3.Size = New System.Drawing.Size(172, 16)
        Me.lblDUR3.Text = "Moderate Alert"
        '
        'pbxDUR3
        '
        Me.pbxDUR3.AutoFocus = False
        Me.pbxDUR3.ImageName = "Dur3.gif"
        Me.pbxDUR3.Location = New System.Drawing.Point(5, 56)
        Me.pbxDUR3.Size = New System.Drawing.Size(15, 15)
        '
        'lblDUR2
        '
        Me.lblDUR2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDUR2.ForeColor = System.Drawing.Color.Gray
        Me.lblDUR2.Location = New System.Drawing.Point(24, 40)
        Me.lblDUR2.Size = New System.Drawing.Size(172, 16)
        Me.lblDUR2.Text = "Severe Alert"
        '
        'pbxDUR2
        '
        Me.pbxDUR2.AutoFocus = False
        Me.pbxDUR2.ImageName = "Dur2.gif"
        Me.pbxDUR2.Location = New System.Drawing.Point(5, 40)
        Me.pbxDUR2.Size = New System.Drawing.Size(15, 15)
        '
        'lblDUR
        '
        Me.lblDUR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDUR.ForeColor = System.Drawing.Color.Gray
        Me.lblDUR.Location = New System.Drawing.Point(44, 4)
        Me.lblDUR.Size = New System.Drawing.Size(144, 16)
        Me.lblDUR.Text = "Drug Utilization Review"
        '
        'lblDUR1
        '
        Me.lblDUR1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDUR1.ForeColor = System.Drawing.Color.Gray
        Me.lblDUR1.Location = New System.Drawing.Point(24, 24)
        Me.lblDUR1.Size = New System.Drawing.Size(172, 16)
        Me.lblDUR1.Text = "Contraindication Alert"
        '
        'pbxDUR1
        '
        Me.pbxDUR1.AutoFocus = False
        Me.pbxDUR1.ImageName = "Dur1.gif"
        Me.pbxDUR1.Location = New System.Drawing.Point(5, 24)
        Me.pbxDUR1.Size = New System.Drawing.Size(15, 15)
        '
        'lblForm0
        '
        Me.lblForm0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblForm0.ForeColor = System.Drawing.Color.Gray
        Me.lblForm0.Location = New System.Drawing.Point(24, 120)
        Me.lblForm0.Size = New System.Drawing.Size(172, 16)
        Me.lblForm0.Text = "Formulary Status Unknown"
        '
        'pbxForm0
        '
        Me.pbxForm0.AutoFocus = False
        Me.pbxForm0.ImageName = "Form0.gif"
        Me.pbxForm0.Location = New System.Drawing.Point(6, 120)
        Me.pbxForm0.Size = New System.Drawing.Size(22, 15)

    End Sub

End Class
