Partial Public Class frmAdminRecordDetailList
    Inherits Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlCustomDrugBar As Classes.Controls.PanelExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents lbxARList As Classes.Controls.ListBoxExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents pictDURIcon As Classes.Controls.PictureBoxExt
    Friend WithEvents pictInfoIcon As Classes.Controls.PictureBoxExt
    Friend WithEvents pnlSchedule As Classes.Controls.PanelExt
    Friend WithEvents lblSIG As Classes.Controls.LabelExt
    Friend WithEvents lblSIGValue As Classes.Controls.LabelExt
    Friend WithEvents lblMonitor As Classes.Controls.LabelExt
    Friend WithEvents lblMonitorValue As Classes.Controls.LabelExt
    Friend WithEvents btnDocument As Classes.Controls.ButtonExt
    Friend WithEvents lblHold As Classes.Controls.LabelExt
    Friend WithEvents lblHoldValue As Classes.Controls.LabelExt
    Friend WithEvents lblLastValue As Classes.Controls.LabelExt
    Friend WithEvents lblLast As Classes.Controls.LabelExt
    Friend WithEvents lblCustomDrugBarDescr As Classes.Controls.LabelExt
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.pnlCustomDrugBar = New Classes.Controls.PanelExt
        Me.lblCustomDrugBarDescr = New Classes.Controls.LabelExt
        Me.pictDURIcon = New Classes.Controls.PictureBoxExt
        Me.pictInfoIcon = New Classes.Controls.PictureBoxExt
        Me.lbxARList = New Classes.Controls.ListBoxExt
        Me.btnBack = New Classes.Controls.ButtonExt
        Me.pnlSchedule = New Classes.Controls.PanelExt
        Me.lblHold = New Classes.Controls.LabelExt
        Me.lblHoldValue = New Classes.Controls.LabelExt
        Me.lblLastValue = New Classes.Controls.LabelExt
        Me.lblLast = New Classes.Controls.LabelExt
        Me.lblSIG = New Classes.Controls.LabelExt
        Me.lblSIGValue = New Classes.Controls.LabelExt
        Me.lblMonitor = New Classes.Controls.LabelExt
        Me.lblMonitorValue = New Classes.Controls.LabelExt
        Me.btnDocument = New Classes.Controls.ButtonExt
        Me.pnlCustomDrugBar.SuspendLayout()
        Me.pnlSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCustomDrugBar
        '
        Me.pnlCustomDrugBar.AutoFocus = True
        Me.pnlCustomDrugBar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCustomDrugBar.BorderColor = System.Drawing.Color.Gray
        Me.pnlCustomDrugBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomDrugBar.Controls.Add(Me.lblCustomDrugBarDescr)
        Me.pnlCustomDrugBar.Controls.Add(Me.pictDURIcon)
        Me.pnlCustomDrugBar.Controls.Add(Me.pictInfoIcon)
        Me.pnlCustomDrugBar.Location = New System.Drawing.Point(4, 28)
        Me.pnlCustomDrugBar.Name = "pnlCustomDrugBar"
        Me.pnlCustomDrugBar.Size = New System.Drawing.Size(232, 20)
        Me.pnlCustomDrugBar.Transparent = False
        '
        'lblCustomDrugBarDescr
        '
        Me.lblCustomDrugBarDescr.AutoFocus = True
        Me.lblCustomDrugBarDescr.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustomDrugBarDescr.BorderColor = System.Drawing.Color.Gray
        Me.lblCustomDrugBarDescr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCustomDrugBarDescr.Desc = ""
        Me.lblCustomDrugBarDescr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCustomDrugBarDescr.ForeColor = System.Drawing.Color.Black
        Me.lblCustomDrugBarDescr.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AppendEllipses
        Me.lblCustomDrugBarDescr.Location = New System.Drawing.Point(20, 3)
        Me.lblCustomDrugBarDescr.MarginBottom = 0
        Me.lblCustomDrugBarDescr.MarginLeft = 0
        Me.lblCustomDrugBarDescr.MarginRight = 0
        Me.lblCustomDrugBarDescr.MarginTop = 0
        Me.lblCustomDrugBarDescr.Name = "lblCustomDrugBarDescr"
        Me.lblCustomDrugBarDescr.Size = New System.Drawing.Size(194, 14)
        Me.lblCustomDrugBarDescr.TabIndex = 0
        Me.lblCustomDrugBarDescr.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'pictDURIcon
        '
        Me.pictDURIcon.AutoFocus = True
        Me.pictDURIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictDURIcon.BackColorDisabled = System.Drawing.Color.White
        Me.pictDURIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictDURIcon.Flash = False
        Me.pictDURIcon.Image = Nothing
        Me.pictDURIcon.ImageAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        Me.pictDURIcon.ImageName = ""
        Me.pictDURIcon.Location = New System.Drawing.Point(2, 2)
        Me.pictDURIcon.Name = "pictDURIcon"
        Me.pictDURIcon.Size = New System.Drawing.Size(15, 15)
        Me.pictDURIcon.SizeLogic = RENBEBEX.Classes.Controls.PictureBoxExtSizeLogic.KeepPictureSize
        Me.pictDURIcon.SuppressValidation = False
        Me.pictDURIcon.TabIndex = 1
        Me.pictDURIcon.TagNumber = 0
        '
        'pictInfoIcon
        '
        Me.pictInfoIcon.AutoFocus = True
        Me.pictInfoIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.BackColorDisabled = System.Drawing.Color.White
        Me.pictInfoIcon.BackColorDown = System.Drawing.SystemColors.Control
        Me.pictInfoIcon.Flash = False
        Me.pictInfoIcon.Image = Nothing
        Me.pictInfoIcon.ImageAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        Me.pictInfoIcon.ImageName = ""
        Me.pictInfoIcon.Location = New System.Drawing.Point(216, 2)
        Me.pictInfoIcon.Name = "pictInfoIcon"
        Me.pictInfoIcon.Size = New System.Drawing.Size(15, 15)
        Me.pictInfoIcon.SizeLogic = RENBEBEX.Classes.Controls.PictureBoxExtSizeLogic.KeepPictureSize
        Me.pictInfoIcon.SuppressValidation = False
        Me.pictInfoIcon.TabIndex = 2
        Me.pictInfoIcon.TagNumber = 0
        '
        'lbxARList
        '
        Me.lbxARList.Location = New System.Drawing.Point(4, 52)
        Me.lbxARList.Name = "lbxARList"
        Me.lbxARList.Size = New System.Drawing.Size(232, 112)
        Me.lbxARList.TabIndex = 4
        Me.lbxARList.Text = "lbxSchedule"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.btnBack.BorderColor = System.Drawing.Color.Black
        Me.btnBack.BorderColorDisabled = System.Drawing.Color.Gray
        Me.btnBack.BorderColorDown = System.Drawing.Color.Black
        Me.btnBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnBack.Flash = False
        Me.btnBack.ForeColorDisabled = System.Drawing.Color.Gray
        Me.btnBack.ForeColorDown = System.Drawing.Color.Black
        Me.btnBack.Location = New System.Drawing.Point(4, 240)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.SuppressValidation = False
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "Back"
        Me.btnBack.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.BottomCenter
        '
        'pnlSchedule
        '
        Me.pnlSchedule.AutoFocus = True
        Me.pnlSchedule.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlSchedule.BorderColor = System.Drawing.Color.Gray
        Me.pnlSchedule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSchedule.Controls.Add(Me.lblHold)
        Me.pnlSchedule.Controls.Add(Me.lblHoldValue)
        Me.pnlSchedule.Controls.Add(Me.lblLastValue)
        Me.pnlSchedule.Controls.Add(Me.lblLast)
        Me.pnlSchedule.Controls.Add(Me.lblSIG)
        Me.pnlSchedule.Controls.Add(Me.lblSIGValue)
        Me.pnlSchedule.Controls.Add(Me.lblMonitor)
        Me.pnlSchedule.Controls.Add(Me.lblMonitorValue)
        Me.pnlSchedule.Location = New System.Drawing.Point(4, 166)
        Me.pnlSchedule.Name = "pnlSchedule"
        Me.pnlSchedule.Size = New System.Drawing.Size(232, 70)
        Me.pnlSchedule.Transparent = False
        '
        'lblHold
        '
        Me.lblHold.AutoFocus = True
        Me.lblHold.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHold.BorderColor = System.Drawing.Color.Gray
        Me.lblHold.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHold.Desc = ""
        Me.lblHold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHold.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        Me.lblHold.Location = New System.Drawing.Point(4, 4)
        Me.lblHold.MarginBottom = 0
        Me.lblHold.MarginLeft = 0
        Me.lblHold.MarginRight = 0
        Me.lblHold.MarginTop = 0
        Me.lblHold.Name = "lblHold"
        Me.lblHold.Size = New System.Drawing.Size(68, 14)
        Me.lblHold.TabIndex = 0
        Me.lblHold.Text = "Hold:"
        Me.lblHold.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblHoldValue
        '
        Me.lblHoldValue.AutoFocus = True
        Me.lblHoldValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblHoldValue.BorderColor = System.Drawing.Color.Gray
        Me.lblHoldValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHoldValue.Desc = ""
        Me.lblHoldValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHoldValue.ForeColor = System.Drawing.Color.Black
        Me.lblHoldValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AppendEllipses
        Me.lblHoldValue.Location = New System.Drawing.Point(74, 4)
        Me.lblHoldValue.MarginBottom = 0
        Me.lblHoldValue.MarginLeft = 0
        Me.lblHoldValue.MarginRight = 0
        Me.lblHoldValue.MarginTop = 0
        Me.lblHoldValue.Name = "lblHoldValue"
        Me.lblHoldValue.Size = New System.Drawing.Size(154, 14)
        Me.lblHoldValue.TabIndex = 1
        Me.lblHoldValue.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblLastValue
        '
        Me.lblLastValue.AutoFocus = True
        Me.lblLastValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLastValue.BorderColor = System.Drawing.Color.Gray
        Me.lblLastValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastValue.Desc = ""
        Me.lblLastValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLastValue.ForeColor = System.Drawing.Color.Black
        Me.lblLastValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AppendEllipses
        Me.lblLastValue.Location = New System.Drawing.Point(74, 52)
        Me.lblLastValue.MarginBottom = 0
        Me.lblLastValue.MarginLeft = 0
        Me.lblLastValue.MarginRight = 0
        Me.lblLastValue.MarginTop = 0
        Me.lblLastValue.Name = "lblLastValue"
        Me.lblLastValue.Size = New System.Drawing.Size(154, 14)
        Me.lblLastValue.TabIndex = 2
        Me.lblLastValue.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblLast
        '
        Me.lblLast.AutoFocus = True
        Me.lblLast.BackColor = System.Drawing.Color.Gainsboro
        Me.lblLast.BorderColor = System.Drawing.Color.Gray
        Me.lblLast.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLast.Desc = ""
        Me.lblLast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLast.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        Me.lblLast.Location = New System.Drawing.Point(4, 52)
        Me.lblLast.MarginBottom = 0
        Me.lblLast.MarginLeft = 0
        Me.lblLast.MarginRight = 0
        Me.lblLast.MarginTop = 0
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(68, 14)
        Me.lblLast.TabIndex = 3
        Me.lblLast.Text = "Last:"
        Me.lblLast.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblSIG
        '
        Me.lblSIG.AutoFocus = True
        Me.lblSIG.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSIG.BorderColor = System.Drawing.Color.Gray
        Me.lblSIG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSIG.Desc = ""
        Me.lblSIG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIG.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        Me.lblSIG.Location = New System.Drawing.Point(4, 20)
        Me.lblSIG.MarginBottom = 0
        Me.lblSIG.MarginLeft = 0
        Me.lblSIG.MarginRight = 0
        Me.lblSIG.MarginTop = 0
        Me.lblSIG.Name = "lblSIG"
        Me.lblSIG.Size = New System.Drawing.Size(68, 14)
        Me.lblSIG.TabIndex = 4
        Me.lblSIG.Text = "Details:"
        Me.lblSIG.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblSIGValue
        '
        Me.lblSIGValue.AutoFocus = True
        Me.lblSIGValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSIGValue.BorderColor = System.Drawing.Color.Gray
        Me.lblSIGValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSIGValue.Desc = ""
        Me.lblSIGValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSIGValue.ForeColor = System.Drawing.Color.Black
        Me.lblSIGValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AppendEllipses
        Me.lblSIGValue.Location = New System.Drawing.Point(74, 20)
        Me.lblSIGValue.MarginBottom = 0
        Me.lblSIGValue.MarginLeft = 0
        Me.lblSIGValue.MarginRight = 0
        Me.lblSIGValue.MarginTop = 0
        Me.lblSIGValue.Name = "lblSIGValue"
        Me.lblSIGValue.Size = New System.Drawing.Size(154, 14)
        Me.lblSIGValue.TabIndex = 5
        Me.lblSIGValue.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblMonitor
        '
        Me.lblMonitor.AutoFocus = True
        Me.lblMonitor.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMonitor.BorderColor = System.Drawing.Color.Gray
        Me.lblMonitor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMonitor.Desc = ""
        Me.lblMonitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitor.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
        Me.lblMonitor.Location = New System.Drawing.Point(4, 36)
        Me.lblMonitor.MarginBottom = 0
        Me.lblMonitor.MarginLeft = 0
        Me.lblMonitor.MarginRight = 0
        Me.lblMonitor.MarginTop = 0
        Me.lblMonitor.Name = "lblMonitor"
        Me.lblMonitor.Size = New System.Drawing.Size(68, 14)
        Me.lblMonitor.TabIndex = 6
        Me.lblMonitor.Text = "Monitor:"
        Me.lblMonitor.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'lblMonitorValue
        '
        Me.lblMonitorValue.AutoFocus = True
        Me.lblMonitorValue.BackColor = System.Drawing.Color.Gainsboro
        Me.lblMonitorValue.BorderColor = System.Drawing.Color.Gray
        Me.lblMonitorValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMonitorValue.Desc = ""
        Me.lblMonitorValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMonitorValue.ForeColor = System.Drawing.Color.Black
        Me.lblMonitorValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.AppendEllipses
        Me.lblMonitorValue.Location = New System.Drawing.Point(74, 36)
        Me.lblMonitorValue.MarginBottom = 0
        Me.lblMonitorValue.MarginLeft = 0
        Me.lblMonitorValue.MarginRight = 0
        Me.lblMonitorValue.MarginTop = 0
        Me.lblMonitorValue.Name = "lblMonitorValue"
        Me.lblMonitorValue.Size = New System.Drawing.Size(154, 14)
        Me.lblMonitorValue.TabIndex = 7
        Me.lblMonitorValue.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.CenterLeft
        '
        'btnDocument
        '
        Me.btnDocument.BackColor = System.Drawing.SystemColors.Control
        Me.btnDocument.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDocument.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.btnDocument.BorderColor = System.Drawing.Color.Black
        Me.btnDocument.BorderColorDisabled = System.Drawing.Color.Gray
        Me.btnDocument.BorderColorDown = System.Drawing.Color.Black
        Me.btnDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnDocument.Flash = False
        Me.btnDocument.ForeColorDisabled = System.Drawing.Color.Gray
        Me.btnDocument.ForeColorDown = System.Drawing.Color.Black
        Me.btnDocument.Location = New System.Drawing.Point(160, 240)
        Me.btnDocument.Name = "btnDocument"
        Me.btnDocument.Size = New System.Drawing.Size(76, 20)
        Me.btnDocument.SuppressValidation = False
        Me.btnDocument.TabIndex = 7
        Me.btnDocument.Text = "Document"
        Me.btnDocument.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.BottomCenter
        '
        'frmAdminRecordDetailList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pnlSchedule)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lbxARList)
        Me.Controls.Add(Me.pnlCustomDrugBar)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.btnDocument)
        Me.Text = "Admin Details"
        Me.pnlCustomDrugBar.ResumeLayout(False)
        Me.pnlSchedule.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
