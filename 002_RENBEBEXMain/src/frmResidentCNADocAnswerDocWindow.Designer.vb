<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmResidentCNADocAnswerDocWindow
    Inherits RENBEBEX.Classes.Controls.FormExt

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnDocument = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.pnl1 = New RENBEBEX.Classes.Controls.PanelExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxStatus = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblStatus = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxDocWindow = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDocument
        '
        Me.btnDocument.BackColor = System.Drawing.SystemColors.Control
        Me.btnDocument.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDocument.Location = New System.Drawing.Point(146, 232)
        Me.btnDocument.Name = "btnDocument"
        Me.btnDocument.Size = New System.Drawing.Size(90, 33)
        Me.btnDocument.TabIndex = 13
        Me.btnDocument.Text = "Document"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(3, 232)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 33)
        Me.btnBack.TabIndex = 12
        Me.btnBack.Text = "Back"
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.Color.White
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pnl1.Controls.Add(Me.btnSearch)
        Me.pnl1.Controls.Add(Me.cbxStatus)
        Me.pnl1.Controls.Add(Me.lblStatus)
        Me.pnl1.Controls.Add(Me.lbxDocWindow)
        Me.pnl1.Location = New System.Drawing.Point(0, 3)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(240, 228)
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(168, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(68, 25)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "Search"
        '
        'cbxStatus
        '
        Me.cbxStatus.ListBoxHeight = 60
        Me.cbxStatus.Location = New System.Drawing.Point(48, 3)
        Me.cbxStatus.Name = "cbxStatus"
        Me.cbxStatus.SelectedRow = 0
        Me.cbxStatus.Size = New System.Drawing.Size(114, 25)
        Me.cbxStatus.TabIndex = 21
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(3, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(49, 19)
        Me.lblStatus.TabIndex = 22
        Me.lblStatus.Text = "Status:"
        '
        'lbxDocWindow
        '
        Me.lbxDocWindow.Location = New System.Drawing.Point(3, 30)
        Me.lbxDocWindow.Name = "lbxDocWindow"
        Me.lbxDocWindow.Size = New System.Drawing.Size(234, 195)
        Me.lbxDocWindow.TabIndex = 19
        '
        'frmResidentCNADocAnswerDocWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.btnDocument)
        Me.Controls.Add(Me.btnBack)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmResidentCNADocAnswerDocWindow"
        Me.Text = "frmResidentCNADocAnswerDocWindow"
        Me.pnl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDocument As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnl1 As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxStatus As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblStatus As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lbxDocWindow As RENBEBEX.Classes.Controls.ListBoxExt

End Class
