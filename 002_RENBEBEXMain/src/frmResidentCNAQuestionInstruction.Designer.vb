<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentCNAQuestionInstruction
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
        Me.txtInstruction = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.SuspendLayout()
        '
        'txtInstruction
        '
        Me.txtInstruction.BackColor = System.Drawing.Color.White
        Me.txtInstruction.ForeColor = System.Drawing.Color.Black
        Me.txtInstruction.Location = New System.Drawing.Point(4, 27)
        Me.txtInstruction.Multiline = True
        Me.txtInstruction.Name = "txtInstruction"
        Me.txtInstruction.ReadOnly = True
        Me.txtInstruction.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstruction.Size = New System.Drawing.Size(232, 200)
        Me.txtInstruction.SuppressAutoSIP = True
        Me.txtInstruction.TabIndex = 4
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Location = New System.Drawing.Point(4, 1)
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 11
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
        'frmResidentCNAQuestionInstruction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.txtInstruction)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNAQuestionInstruction"
        Me.Text = "frmResidentCNAQuestionInstruction"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtInstruction As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
End Class
