<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentCNADocQuestion
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnInstructions = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSave = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pictQuestion = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.lblQuestionName = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblQuestionDesc = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnl1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.btn_5 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_4 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_3 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_2 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_1 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btn_0 = New RENBEBEX.Classes.Controls.ButtonExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNotPerformed = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnInstructions
        '
        Me.btnInstructions.BackColor = System.Drawing.SystemColors.Control
        Me.btnInstructions.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnInstructions.Location = New System.Drawing.Point(51, 232)
        Me.btnInstructions.Name = "btnInstructions"
        Me.btnInstructions.Size = New System.Drawing.Size(58, 32)
        Me.btnInstructions.TabIndex = 3
        Me.btnInstructions.Text = "Instruct"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(188, 232)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(46, 32)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(46, 32)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'pictQuestion
        '
        Me.pictQuestion.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pictQuestion.ImageName = "pict_0.gif"
        Me.pictQuestion.Location = New System.Drawing.Point(170, 24)
        Me.pictQuestion.Name = "pictQuestion"
        Me.pictQuestion.Size = New System.Drawing.Size(66, 40)
        Me.pictQuestion.TabIndex = 7
        Me.pictQuestion.Tag = "0"
        Me.pictQuestion.TagNumber = 0
        Me.pictQuestion.Text = "0"
        '
        'lblQuestionName
        '
        Me.lblQuestionName.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblQuestionName.ForeColor = System.Drawing.Color.Black
        Me.lblQuestionName.Location = New System.Drawing.Point(3, 24)
        Me.lblQuestionName.Name = "lblQuestionName"
        Me.lblQuestionName.Size = New System.Drawing.Size(161, 18)
        Me.lblQuestionName.TabIndex = 8
        Me.lblQuestionName.Tag = "0"
        Me.lblQuestionName.Text = "Question Name"
        Me.lblQuestionName.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleLeft
        '
        'lblQuestionDesc
        '
        Me.lblQuestionDesc.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lblQuestionDesc.ForeColor = System.Drawing.Color.Black
        Me.lblQuestionDesc.Location = New System.Drawing.Point(3, 41)
        Me.lblQuestionDesc.Name = "lblQuestionDesc"
        Me.lblQuestionDesc.Size = New System.Drawing.Size(161, 28)
        Me.lblQuestionDesc.TabIndex = 9
        Me.lblQuestionDesc.Tag = "0"
        Me.lblQuestionDesc.Text = "Label test caption text overflow ...."
        Me.lblQuestionDesc.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.Color.White
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl1.Controls.Add(Me.btn_5)
        Me.pnl1.Controls.Add(Me.btn_4)
        Me.pnl1.Controls.Add(Me.btn_3)
        Me.pnl1.Controls.Add(Me.btn_2)
        Me.pnl1.Controls.Add(Me.btn_1)
        Me.pnl1.Controls.Add(Me.btn_0)
        Me.pnl1.Location = New System.Drawing.Point(4, 73)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(232, 124)
        '
        'btn_5
        '
        Me.btn_5.BackColor = System.Drawing.Color.White
        Me.btn_5.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_5.Enabled = False
        Me.btn_5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_5.Location = New System.Drawing.Point(124, 84)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(108, 40)
        Me.btn_5.TabIndex = 11
        Me.btn_5.Tag = "5"
        Me.btn_5.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_5.Visible = False
        '
        'btn_4
        '
        Me.btn_4.BackColor = System.Drawing.Color.White
        Me.btn_4.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_4.Enabled = False
        Me.btn_4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_4.Location = New System.Drawing.Point(0, 84)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(108, 40)
        Me.btn_4.TabIndex = 10
        Me.btn_4.Tag = "4"
        Me.btn_4.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_4.Visible = False
        '
        'btn_3
        '
        Me.btn_3.BackColor = System.Drawing.Color.White
        Me.btn_3.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_3.Enabled = False
        Me.btn_3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_3.Location = New System.Drawing.Point(124, 42)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(108, 40)
        Me.btn_3.TabIndex = 9
        Me.btn_3.Tag = "3"
        Me.btn_3.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_3.Visible = False
        '
        'btn_2
        '
        Me.btn_2.BackColor = System.Drawing.Color.White
        Me.btn_2.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_2.Enabled = False
        Me.btn_2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_2.Location = New System.Drawing.Point(0, 42)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(108, 40)
        Me.btn_2.TabIndex = 8
        Me.btn_2.Tag = "2"
        Me.btn_2.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_2.Visible = False
        '
        'btn_1
        '
        Me.btn_1.BackColor = System.Drawing.Color.White
        Me.btn_1.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_1.Enabled = False
        Me.btn_1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_1.Location = New System.Drawing.Point(124, 0)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(108, 40)
        Me.btn_1.TabIndex = 7
        Me.btn_1.Tag = "1"
        Me.btn_1.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_1.Visible = False
        '
        'btn_0
        '
        Me.btn_0.BackColor = System.Drawing.Color.White
        Me.btn_0.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btn_0.Enabled = False
        Me.btn_0.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btn_0.Location = New System.Drawing.Point(0, 0)
        Me.btn_0.Name = "btn_0"
        Me.btn_0.Size = New System.Drawing.Size(108, 40)
        Me.btn_0.TabIndex = 6
        Me.btn_0.Tag = "0"
        Me.btn_0.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.TopLeft
        Me.btn_0.Visible = False
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 1)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 10
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(188, 199)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(46, 32)
        Me.btnNext.TabIndex = 12
        Me.btnNext.Text = "Next"
        Me.btnNext.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 199)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(46, 32)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "Back"
        Me.btnBack.Visible = False
        '
        'btnNotPerformed
        '
        Me.btnNotPerformed.BackColor = System.Drawing.SystemColors.Control
        Me.btnNotPerformed.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNotPerformed.Location = New System.Drawing.Point(110, 232)
        Me.btnNotPerformed.Name = "btnNotPerformed"
        Me.btnNotPerformed.Size = New System.Drawing.Size(77, 32)
        Me.btnNotPerformed.TabIndex = 15
        Me.btnNotPerformed.Text = "NotPerform"
        '
        'frmResidentCNADocQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnNotPerformed)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.lblQuestionDesc)
        Me.Controls.Add(Me.lblQuestionName)
        Me.Controls.Add(Me.pictQuestion)
        Me.Controls.Add(Me.btnInstructions)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNADocQuestion"
        Me.Text = "frmResidentCNADocQuestion"
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnInstructions As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSave As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pictQuestion As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblQuestionName As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblQuestionDesc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnl1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btn_3 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_2 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_1 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_0 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_5 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btn_4 As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNotPerformed As RENBEBEX.Classes.Controls.ButtonExt
End Class
