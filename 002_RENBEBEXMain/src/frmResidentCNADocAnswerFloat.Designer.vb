Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmResidentCNADocAnswerFloat
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents ButtonExt_0 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_9 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_8 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_7 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_6 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_5 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents ButtonExt_4 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_3 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_2 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ButtonExt_1 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblPrompt As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnl2 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents txtValue As RENBEBEX.Classes.Controls.TextBoxExt
    Private WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents ButtonExt_Dec As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBackSpace As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDataPoint As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents PanelExt1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnDel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.ButtonExt_0 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_9 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_8 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_7 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_6 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_5 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        Me.ButtonExt_4 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_3 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_2 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.ButtonExt_1 = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.lblPrompt = New RENBEBEX.Classes.Controls.LabelExt()
        Me.pnl2 = New RENBEBEX.Classes.Controls.PanelExt()
        Me.txtValue = New RENBEBEX.Classes.Controls.TextBoxExt()
        Me.MainMenu2 = New System.Windows.Forms.MainMenu()
        Me.ButtonExt_Dec = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnBackSpace = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.lblDataPoint = New RENBEBEX.Classes.Controls.LabelExt()
        Me.PanelExt1 = New RENBEBEX.Classes.Controls.PanelExt()
        Me.btnDel = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.pnl2.SuspendLayout()
        Me.PanelExt1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonExt_0
        '
        Me.ButtonExt_0.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_0.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_0.Location = New System.Drawing.Point(4, 133)
        Me.ButtonExt_0.Name = "ButtonExt_0"
        Me.ButtonExt_0.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_0.TabIndex = 25
        Me.ButtonExt_0.Tag = "0"
        Me.ButtonExt_0.Text = "0"
        '
        'ButtonExt_9
        '
        Me.ButtonExt_9.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_9.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_9.Location = New System.Drawing.Point(156, 34)
        Me.ButtonExt_9.Name = "ButtonExt_9"
        Me.ButtonExt_9.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_9.TabIndex = 24
        Me.ButtonExt_9.Tag = "9"
        Me.ButtonExt_9.Text = "9"
        '
        'ButtonExt_8
        '
        Me.ButtonExt_8.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_8.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_8.Location = New System.Drawing.Point(80, 34)
        Me.ButtonExt_8.Name = "ButtonExt_8"
        Me.ButtonExt_8.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_8.TabIndex = 23
        Me.ButtonExt_8.Tag = "8"
        Me.ButtonExt_8.Text = "8"
        '
        'ButtonExt_7
        '
        Me.ButtonExt_7.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_7.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_7.Location = New System.Drawing.Point(4, 34)
        Me.ButtonExt_7.Name = "ButtonExt_7"
        Me.ButtonExt_7.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_7.TabIndex = 22
        Me.ButtonExt_7.Tag = "7"
        Me.ButtonExt_7.Text = "7"
        '
        'ButtonExt_6
        '
        Me.ButtonExt_6.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_6.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_6.Location = New System.Drawing.Point(156, 67)
        Me.ButtonExt_6.Name = "ButtonExt_6"
        Me.ButtonExt_6.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_6.TabIndex = 21
        Me.ButtonExt_6.Tag = "6"
        Me.ButtonExt_6.Text = "6"
        '
        'ButtonExt_5
        '
        Me.ButtonExt_5.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_5.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_5.Location = New System.Drawing.Point(80, 67)
        Me.ButtonExt_5.Name = "ButtonExt_5"
        Me.ButtonExt_5.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_5.TabIndex = 20
        Me.ButtonExt_5.Tag = "5"
        Me.ButtonExt_5.Text = "5"
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 1)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 28
        '
        'ButtonExt_4
        '
        Me.ButtonExt_4.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_4.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_4.Location = New System.Drawing.Point(4, 67)
        Me.ButtonExt_4.Name = "ButtonExt_4"
        Me.ButtonExt_4.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_4.TabIndex = 19
        Me.ButtonExt_4.Tag = "4"
        Me.ButtonExt_4.Text = "4"
        '
        'ButtonExt_3
        '
        Me.ButtonExt_3.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_3.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_3.Location = New System.Drawing.Point(156, 100)
        Me.ButtonExt_3.Name = "ButtonExt_3"
        Me.ButtonExt_3.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_3.TabIndex = 18
        Me.ButtonExt_3.Tag = "3"
        Me.ButtonExt_3.Text = "3"
        '
        'ButtonExt_2
        '
        Me.ButtonExt_2.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_2.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_2.Location = New System.Drawing.Point(80, 100)
        Me.ButtonExt_2.Name = "ButtonExt_2"
        Me.ButtonExt_2.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_2.TabIndex = 17
        Me.ButtonExt_2.Tag = "2"
        Me.ButtonExt_2.Text = "2"
        '
        'ButtonExt_1
        '
        Me.ButtonExt_1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_1.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_1.Location = New System.Drawing.Point(4, 100)
        Me.ButtonExt_1.Name = "ButtonExt_1"
        Me.ButtonExt_1.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_1.TabIndex = 16
        Me.ButtonExt_1.Tag = "1"
        Me.ButtonExt_1.Text = "1"
        '
        'lblPrompt
        '
        Me.lblPrompt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPrompt.Location = New System.Drawing.Point(23, 3)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(49, 16)
        Me.lblPrompt.TabIndex = 11
        Me.lblPrompt.Text = "Value:"
        '
        'pnl2
        '
        Me.pnl2.BackColor = System.Drawing.Color.White
        Me.pnl2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl2.Controls.Add(Me.lblPrompt)
        Me.pnl2.Controls.Add(Me.txtValue)
        Me.pnl2.Location = New System.Drawing.Point(4, 41)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(232, 25)
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(78, 2)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(117, 21)
        Me.txtValue.SuppressAutoSIP = True
        Me.txtValue.TabIndex = 12
        Me.txtValue.Validation = "Float"
        '
        'ButtonExt_Dec
        '
        Me.ButtonExt_Dec.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExt_Dec.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.ButtonExt_Dec.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonExt_Dec.Location = New System.Drawing.Point(80, 133)
        Me.ButtonExt_Dec.Name = "ButtonExt_Dec"
        Me.ButtonExt_Dec.Size = New System.Drawing.Size(72, 32)
        Me.ButtonExt_Dec.TabIndex = 28
        Me.ButtonExt_Dec.Tag = "."
        Me.ButtonExt_Dec.Text = "."
        '
        'btnBackSpace
        '
        Me.btnBackSpace.BackColor = System.Drawing.SystemColors.Control
        Me.btnBackSpace.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBackSpace.Location = New System.Drawing.Point(4, 1)
        Me.btnBackSpace.Name = "btnBackSpace"
        Me.btnBackSpace.Size = New System.Drawing.Size(148, 32)
        Me.btnBackSpace.TabIndex = 27
        Me.btnBackSpace.Text = "Back space"
        '
        'lblDataPoint
        '
        Me.lblDataPoint.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblDataPoint.ForeColor = System.Drawing.Color.Black
        Me.lblDataPoint.Location = New System.Drawing.Point(4, 21)
        Me.lblDataPoint.Name = "lblDataPoint"
        Me.lblDataPoint.Size = New System.Drawing.Size(232, 18)
        Me.lblDataPoint.TabIndex = 25
        Me.lblDataPoint.Tag = "0"
        Me.lblDataPoint.Text = "DataPoint Name"
        Me.lblDataPoint.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipses
        '
        'PanelExt1
        '
        Me.PanelExt1.BackColor = System.Drawing.Color.White
        Me.PanelExt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PanelExt1.Controls.Add(Me.ButtonExt_Dec)
        Me.PanelExt1.Controls.Add(Me.btnBackSpace)
        Me.PanelExt1.Controls.Add(Me.btnDel)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_0)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_9)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_8)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_7)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_6)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_5)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_4)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_3)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_2)
        Me.PanelExt1.Controls.Add(Me.ButtonExt_1)
        Me.PanelExt1.Location = New System.Drawing.Point(4, 65)
        Me.PanelExt1.Name = "PanelExt1"
        Me.PanelExt1.Size = New System.Drawing.Size(232, 166)
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.SystemColors.Control
        Me.btnDel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDel.Location = New System.Drawing.Point(156, 1)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(72, 32)
        Me.btnDel.TabIndex = 26
        Me.btnDel.Text = "Clear"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(168, 232)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 32)
        Me.btnSave.TabIndex = 27
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 32)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancel"
        '
        'frmResidentCNADocAnswerFloat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.lblDataPoint)
        Me.Controls.Add(Me.PanelExt1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNADocAnswerFloat"
        Me.Text = "frmResidentCNADocAnswerFloat"
        Me.pnl2.ResumeLayout(False)
        Me.PanelExt1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
