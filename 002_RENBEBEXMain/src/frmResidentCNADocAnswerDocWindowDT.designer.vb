<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResidentCNADocAnswerDocWindowDT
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
        Me.pnl2 = New RENBEBEX.Classes.Controls.PanelExt
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.LabelExt1 = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnDocument = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl2
        '
        Me.pnl2.BackColor = System.Drawing.Color.White
        Me.pnl2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl2.Controls.Add(Me.dtpTime)
        Me.pnl2.Controls.Add(Me.dtpDate)
        Me.pnl2.Controls.Add(Me.LabelExt1)
        Me.pnl2.Location = New System.Drawing.Point(4, 4)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(232, 227)
        '
        'dtpTime
        '
        Me.dtpTime.CalendarFont = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.dtpTime.CustomFormat = "hh   :   mm     tt"
        Me.dtpTime.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTime.Location = New System.Drawing.Point(13, 142)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(212, 33)
        Me.dtpTime.TabIndex = 25
        '
        'dtpDate
        '
        Me.dtpDate.CalendarFont = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.dtpDate.CustomFormat = "MM   /   dd   /   yy"
        Me.dtpDate.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(13, 81)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(212, 33)
        Me.dtpDate.TabIndex = 24
        '
        'LabelExt1
        '
        Me.LabelExt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelExt1.Location = New System.Drawing.Point(31, 38)
        Me.LabelExt1.Name = "LabelExt1"
        Me.LabelExt1.Size = New System.Drawing.Size(180, 19)
        Me.LabelExt1.TabIndex = 23
        Me.LabelExt1.Text = "Documentation date and time:"
        '
        'btnDocument
        '
        Me.btnDocument.BackColor = System.Drawing.SystemColors.Control
        Me.btnDocument.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDocument.Location = New System.Drawing.Point(168, 232)
        Me.btnDocument.Name = "btnDocument"
        Me.btnDocument.Size = New System.Drawing.Size(68, 32)
        Me.btnDocument.TabIndex = 16
        Me.btnDocument.Text = "Document"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(68, 32)
        Me.btnBack.TabIndex = 15
        Me.btnBack.Text = "Back"
        '
        'frmResidentCNADocAnswerDocWindowDT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.btnDocument)
        Me.Controls.Add(Me.btnBack)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNADocAnswerDocWindowDT"
        Me.Text = "frmResidentCNADocAnswerDocWindowDT"
        Me.pnl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnl2 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelExt1 As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnDocument As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
End Class
