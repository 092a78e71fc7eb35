Partial Public Class frmOrderSelect
    Inherits RENBEBEX.Classes.Controls.FormExt

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents cbxPhysician As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents cbxOrderType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblPhysician As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblOrderType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabSearch As System.Windows.Forms.TabPage
    Friend WithEvents tabLibrary As System.Windows.Forms.TabPage
    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
    Friend WithEvents txtDrugSearch As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents lbxBasicSearch As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnDrugInfo As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDrugSearchClear As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblDrugSearch As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents chkFormulary As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDrug As System.Windows.Forms.Panel
    Friend WithEvents rdoDrugBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDrugNondrug As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDrugDrug As System.Windows.Forms.RadioButton
    Friend WithEvents lblDrug As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlRx As System.Windows.Forms.Panel
    Friend WithEvents rdoRxBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRxOTC As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRxRx As System.Windows.Forms.RadioButton
    Friend WithEvents lblRx As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnDUR As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnAlt As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDrugAdvanced As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDrugSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents pnlDrugAdvanced As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnCancel As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxLibrarySearch As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lblHxShow As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents rdoHxBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoHxDiscontinued As System.Windows.Forms.RadioButton
    Friend WithEvents rdoHxStanding As System.Windows.Forms.RadioButton
    Friend WithEvents btnDiscontinue As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnHold As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxHxSearch As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents btnNew As RENBEBEX.Classes.Controls.ButtonExt
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cbxPhysician = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.cbxOrderType = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblPhysician = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblOrderType = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabSearch = New System.Windows.Forms.TabPage
        Me.pnlDrugAdvanced = New RENBEBEX.Classes.Controls.PanelExt
        Me.chkFormulary = New System.Windows.Forms.CheckBox
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
        Me.pnlDrug = New System.Windows.Forms.Panel
        Me.rdoDrugBoth = New System.Windows.Forms.RadioButton
        Me.rdoDrugNondrug = New System.Windows.Forms.RadioButton
        Me.rdoDrugDrug = New System.Windows.Forms.RadioButton
        Me.lblDrug = New RENBEBEX.Classes.Controls.LabelExt
        Me.pnlRx = New System.Windows.Forms.Panel
        Me.rdoRxBoth = New System.Windows.Forms.RadioButton
        Me.rdoRxOTC = New System.Windows.Forms.RadioButton
        Me.rdoRxRx = New System.Windows.Forms.RadioButton
        Me.lblRx = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblDrugSearch = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnDrugAdvanced = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDrugSearchClear = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDrugSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.txtDrugSearch = New RENBEBEX.Classes.Controls.TextBoxExt
        Me.lbxBasicSearch = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.tabLibrary = New System.Windows.Forms.TabPage
        Me.lbxLibrarySearch = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.tabHistory = New System.Windows.Forms.TabPage
        Me.rdoHxBoth = New System.Windows.Forms.RadioButton
        Me.rdoHxDiscontinued = New System.Windows.Forms.RadioButton
        Me.rdoHxStanding = New System.Windows.Forms.RadioButton
        Me.lblHxShow = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnDiscontinue = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnHold = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lbxHxSearch = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnDrugInfo = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDUR = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnAlt = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnCancel = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNew = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxPhysician.ListBoxHeight = 60
        Me.cbxPhysician.Location = New System.Drawing.Point(76, 28)
        Me.cbxPhysician.SelectedRow = 0
        Me.cbxPhysician.Size = New System.Drawing.Size(160, 20)
        Me.cbxOrderType.ListBoxHeight = 60
        Me.cbxOrderType.Location = New System.Drawing.Point(76, 52)
        Me.cbxOrderType.SelectedRow = 0
        Me.cbxOrderType.Size = New System.Drawing.Size(160, 20)
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Red
        Me.lblPhysician.Location = New System.Drawing.Point(4, 32)
        Me.lblPhysician.Size = New System.Drawing.Size(72, 16)
        Me.lblPhysician.Text = "Physician:"
        Me.lblOrderType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderType.Location = New System.Drawing.Point(4, 56)
        Me.lblOrderType.Size = New System.Drawing.Size(72, 16)
        Me.lblOrderType.Text = "Order Type:"
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(188, 244)
        Me.btnNext.Size = New System.Drawing.Size(48, 20)
        Me.btnNext.Text = "Next"
        Me.tabMain.Controls.Add(Me.tabSearch)
        Me.tabMain.Controls.Add(Me.tabLibrary)
        Me.tabMain.Controls.Add(Me.tabHistory)
        Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.tabMain.Location = New System.Drawing.Point(-4, -4)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(248, 240)
        Me.tabSearch.Controls.Add(Me.pnlDrugAdvanced)
        Me.tabSearch.Controls.Add(Me.lblDrugSearch)
        Me.tabSearch.Controls.Add(Me.btnDrugAdvanced)
        Me.tabSearch.Controls.Add(Me.btnDrugSearchClear)
        Me.tabSearch.Controls.Add(Me.btnDrugSearch)
        Me.tabSearch.Controls.Add(Me.txtDrugSearch)
        Me.tabSearch.Controls.Add(Me.lbxBasicSearch)
        Me.tabSearch.Location = New System.Drawing.Point(4, 4)
        Me.tabSearch.Size = New System.Drawing.Size(240, 211)
        Me.tabSearch.Text = "Search"
        Me.pnlDrugAdvanced.Controls.Add(Me.chkFormulary)
        Me.pnlDrugAdvanced.Controls.Add(Me.chkDiscontinued)
        Me.pnlDrugAdvanced.Controls.Add(Me.pnlDrug)
        Me.pnlDrugAdvanced.Controls.Add(Me.pnlRx)
        Me.pnlDrugAdvanced.Location = New System.Drawing.Point(4, 124)
        Me.pnlDrugAdvanced.Size = New System.Drawing.Size(232, 84)
        Me.pnlDrugAdvanced.Visible = False
        Me.chkFormulary.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkFormulary.Location = New System.Drawing.Point(8, 60)
        Me.chkFormulary.Size = New System.Drawing.Size(100, 16)
        Me.chkFormulary.Text = "Formulary only?"
        Me.chkDiscontinued.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkDiscontinued.Location = New System.Drawing.Point(108, 60)
        Me.chkDiscontinued.Size = New System.Drawing.Size(116, 16)
        Me.chkDiscontinued.Text = "Incl. discontinued?"
        Me.pnlDrug.Controls.Add(Me.rdoDrugBoth)
        Me.pnlDrug.Controls.Add(Me.rdoDrugNondrug)
        Me.pnlDrug.Controls.Add(Me.rdoDrugDrug)
        Me.pnlDrug.Controls.Add(Me.lblDrug)
        Me.pnlDrug.Location = New System.Drawing.Point(4, 32)
        Me.pnlDrug.Size = New System.Drawing.Size(224, 20)
        Me.rdoDrugBoth.Checked = True
        Me.rdoDrugBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugBoth.Location = New System.Drawing.Point(176, 2)
        Me.rdoDrugBoth.Size = New System.Drawing.Size(44, 16)
        Me.rdoDrugBoth.Text = "Both"
        Me.rdoDrugNondrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugNondrug.Location = New System.Drawing.Point(102, 2)
        Me.rdoDrugNondrug.Size = New System.Drawing.Size(70, 16)
        Me.rdoDrugNondrug.Text = "Non-drug"
        Me.rdoDrugDrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugDrug.Location = New System.Drawing.Point(49, 2)
        Me.rdoDrugDrug.Size = New System.Drawing.Size(47, 16)
        Me.rdoDrugDrug.Text = "Drug"
        Me.lblDrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDrug.Location = New System.Drawing.Point(2, 2)
        Me.lblDrug.Size = New System.Drawing.Size(40, 16)
        Me.lblDrug.Text = "Drug:"
        Me.pnlRx.Controls.Add(Me.rdoRxBoth)
        Me.pnlRx.Controls.Add(Me.rdoRxOTC)
        Me.pnlRx.Controls.Add(Me.rdoRxRx)
        Me.pnlRx.Controls.Add(Me.lblRx)
        Me.pnlRx.Location = New System.Drawing.Point(4, 8)
        Me.pnlRx.Size = New System.Drawing.Size(224, 20)
        Me.rdoRxBoth.Checked = True
        Me.rdoRxBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxBoth.Location = New System.Drawing.Point(176, 2)
        Me.rdoRxBoth.Size = New System.Drawing.Size(44, 16)
        Me.rdoRxBoth.Text = "Both"
        Me.rdoRxOTC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxOTC.Location = New System.Drawing.Point(102, 2)
        Me.rdoRxOTC.Size = New System.Drawing.Size(60, 16)
        Me.rdoRxOTC.Text = "OTC"
        Me.rdoRxRx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxRx.Location = New System.Drawing.Point(49, 2)
        Me.rdoRxRx.Size = New System.Drawing.Size(52, 16)
        Me.rdoRxRx.Text = "Rx"
        Me.lblRx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRx.Location = New System.Drawing.Point(2, 2)
        Me.lblRx.Size = New System.Drawing.Size(40, 16)
        Me.lblRx.Text = "Rx:"
        Me.lblDrugSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDrugSearch.Location = New System.Drawing.Point(4, 80)
        Me.lblDrugSearch.Size = New System.Drawing.Size(68, 16)
        Me.lblDrugSearch.Text = "Search:"
        Me.btnDrugAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrugAdvanced.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDrugAdvanced.Location = New System.Drawing.Point(76, 100)
        Me.btnDrugAdvanced.Size = New System.Drawing.Size(72, 22)
        Me.btnDrugAdvanced.Text = "Advanced"
        Me.btnDrugSearchClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrugSearchClear.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDrugSearchClear.Location = New System.Drawing.Point(184, 100)
        Me.btnDrugSearchClear.Size = New System.Drawing.Size(52, 22)
        Me.btnDrugSearchClear.Text = "Clear"
        Me.btnDrugSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrugSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDrugSearch.Enabled = False
        Me.btnDrugSearch.Location = New System.Drawing.Point(184, 76)
        Me.btnDrugSearch.Size = New System.Drawing.Size(52, 22)
        Me.btnDrugSearch.Text = "Search"
        Me.txtDrugSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDrugSearch.Location = New System.Drawing.Point(76, 76)
        Me.txtDrugSearch.Size = New System.Drawing.Size(104, 22)
        Me.txtDrugSearch.strHelpText = Nothing
        Me.txtDrugSearch.Text = ""
        Me.lbxBasicSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxBasicSearch.Location = New System.Drawing.Point(4, 124)
        Me.lbxBasicSearch.Size = New System.Drawing.Size(232, 60)
        Me.tabLibrary.Controls.Add(Me.lbxLibrarySearch)
        Me.tabLibrary.Location = New System.Drawing.Point(4, 4)
        Me.tabLibrary.Size = New System.Drawing.Size(240, 211)
        Me.tabLibrary.Text = "Library"
        Me.lbxLibrarySearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxLibrarySearch.Location = New System.Drawing.Point(4, 76)
        Me.lbxLibrarySearch.Size = New System.Drawing.Size(232, 108)
        Me.tabHistory.Controls.Add(Me.rdoHxBoth)
        Me.tabHistory.Controls.Add(Me.rdoHxDiscontinued)
        Me.tabHistory.Controls.Add(Me.rdoHxStanding)
        Me.tabHistory.Controls.Add(Me.lblHxShow)
        Me.tabHistory.Controls.Add(Me.btnDiscontinue)
        Me.tabHistory.Controls.Add(Me.btnHold)
        Me.tabHistory.Controls.Add(Me.lbxHxSearch)
        Me.tabHistory.Location = New System.Drawing.Point(4, 4)
        Me.tabHistory.Size = New System.Drawing.Size(240, 211)
        Me.tabHistory.Text = "History"
        Me.rdoHxBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoHxBoth.Location = New System.Drawing.Point(172, 80)
        Me.rdoHxBoth.Size = New System.Drawing.Size(56, 16)
        Me.rdoHxBoth.Text = "Both"
        Me.rdoHxDiscontinued.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoHxDiscontinued.Location = New System.Drawing.Point(124, 80)
        Me.rdoHxDiscontinued.Size = New System.Drawing.Size(44, 16)
        Me.rdoHxDiscontinued.Text = "D/C"
        Me.rdoHxStanding.Checked = True
        Me.rdoHxStanding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rdoHxStanding.Location = New System.Drawing.Point(48, 80)
        Me.rdoHxStanding.Size = New System.Drawing.Size(72, 16)
        Me.rdoHxStanding.Text = "Standing"
        Me.lblHxShow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblHxShow.Location = New System.Drawing.Point(4, 80)
        Me.lblHxShow.Size = New System.Drawing.Size(40, 16)
        Me.lblHxShow.Text = "Show:"
        Me.btnDiscontinue.BackColor = System.Drawing.SystemColors.Control
        Me.btnDiscontinue.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDiscontinue.Enabled = False
        Me.btnDiscontinue.Location = New System.Drawing.Point(144, 188)
        Me.btnDiscontinue.Size = New System.Drawing.Size(44, 20)
        Me.btnDiscontinue.Text = "D/C"
        Me.btnDiscontinue.Visible = False
        Me.btnHold.BackColor = System.Drawing.SystemColors.Control
        Me.btnHold.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnHold.Enabled = False
        Me.btnHold.Location = New System.Drawing.Point(192, 188)
        Me.btnHold.Size = New System.Drawing.Size(44, 20)
        Me.btnHold.Text = "Hold"
        Me.btnHold.Visible = False
        Me.lbxHxSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxHxSearch.Location = New System.Drawing.Point(4, 100)
        Me.lbxHxSearch.Size = New System.Drawing.Size(232, 84)
        Me.btnDrugInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDrugInfo.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDrugInfo.Enabled = False
        Me.btnDrugInfo.Location = New System.Drawing.Point(4, 188)
        Me.btnDrugInfo.Size = New System.Drawing.Size(76, 20)
        Me.btnDrugInfo.Text = "Drug Info"
        Me.btnDUR.BackColor = System.Drawing.SystemColors.Control
        Me.btnDUR.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDUR.Enabled = False
        Me.btnDUR.Location = New System.Drawing.Point(60, 244)
        Me.btnDUR.Size = New System.Drawing.Size(36, 20)
        Me.btnDUR.Text = "DUR"
        Me.btnAlt.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlt.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnAlt.Enabled = False
        Me.btnAlt.Location = New System.Drawing.Point(100, 244)
        Me.btnAlt.Size = New System.Drawing.Size(32, 20)
        Me.btnAlt.Text = "Alt"
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(4, 244)
        Me.btnCancel.Size = New System.Drawing.Size(52, 20)
        Me.btnCancel.Text = "Cancel"
        Me.btnDetails.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetails.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnDetails.Enabled = False
        Me.btnDetails.Location = New System.Drawing.Point(84, 188)
        Me.btnDetails.Size = New System.Drawing.Size(56, 20)
        Me.btnDetails.Text = "Details"
        Me.btnDetails.Visible = False
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNew.Enabled = False
        Me.btnNew.Location = New System.Drawing.Point(136, 244)
        Me.btnNew.Size = New System.Drawing.Size(48, 20)
        Me.btnNew.Text = "New"
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnDrugInfo)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.btnDUR)
        Me.Controls.Add(Me.btnAlt)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblPhysician)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.cbxPhysician)
        Me.Controls.Add(Me.cbxOrderType)
        Me.Controls.Add(Me.lblOrderType)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Text = "Select Order"

    End Sub
End Class
