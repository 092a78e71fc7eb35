Partial Class frmDrugSelect
    Inherits Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnAdvanced As Classes.Controls.ButtonExt
    Friend WithEvents btnDrugSearchClear As Classes.Controls.ButtonExt
    Friend WithEvents btnDrugSearchGo As Classes.Controls.ButtonExt
    Friend WithEvents txtDrugSearch As Classes.Controls.TextBoxExt
    Friend WithEvents lblDrugSearch As Classes.Controls.LabelExt
    Friend WithEvents pnlAdvanced As Classes.Controls.PanelExt
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDrug As System.Windows.Forms.Panel
    Friend WithEvents rdoDrugBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDrugNondrug As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDrugDrug As System.Windows.Forms.RadioButton
    Friend WithEvents lblDrug As Classes.Controls.LabelExt
    Friend WithEvents pnlRx As System.Windows.Forms.Panel
    Friend WithEvents rdoRxBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRxOTC As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRxRx As System.Windows.Forms.RadioButton
    Friend WithEvents lblRx As Classes.Controls.LabelExt
    Friend WithEvents lbxDrugSearch As Classes.Controls.ListBoxExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
    Friend WithEvents btnNext As Classes.Controls.ButtonExt
    Friend WithEvents btnScreen As Classes.Controls.ButtonExt

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnAdvanced = New Classes.Controls.ButtonExt
        Me.btnDrugSearchClear = New Classes.Controls.ButtonExt
        Me.btnDrugSearchGo = New Classes.Controls.ButtonExt
        Me.txtDrugSearch = New Classes.Controls.TextBoxExt
        Me.lblDrugSearch = New Classes.Controls.LabelExt
        Me.pnlAdvanced = New Classes.Controls.PanelExt
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
        Me.pnlDrug = New System.Windows.Forms.Panel
        Me.rdoDrugBoth = New System.Windows.Forms.RadioButton
        Me.rdoDrugNondrug = New System.Windows.Forms.RadioButton
        Me.rdoDrugDrug = New System.Windows.Forms.RadioButton
        Me.lblDrug = New Classes.Controls.LabelExt
        Me.pnlRx = New System.Windows.Forms.Panel
        Me.rdoRxBoth = New System.Windows.Forms.RadioButton
        Me.rdoRxOTC = New System.Windows.Forms.RadioButton
        Me.rdoRxRx = New System.Windows.Forms.RadioButton
        Me.lblRx = New Classes.Controls.LabelExt
        Me.lbxDrugSearch = New Classes.Controls.ListBoxExt
        Me.btnBack = New Classes.Controls.ButtonExt
        Me.btnNext = New Classes.Controls.ButtonExt
        Me.btnScreen = New Classes.Controls.ButtonExt
        '
        'frmDrugSelect
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnScreen)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnDrugSearchClear)
        Me.Controls.Add(Me.btnDrugSearchGo)
        Me.Controls.Add(Me.txtDrugSearch)
        Me.Controls.Add(Me.lblDrugSearch)
        Me.Controls.Add(Me.pnlAdvanced)
        Me.Controls.Add(Me.lbxDrugSearch)
        Me.Text = "Drug Reference"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdvanced.Location = New System.Drawing.Point(48, 32)
        Me.btnAdvanced.Text = "Advanced"
        '
        'btnDrugSearchClear
        '
        Me.btnDrugSearchClear.Location = New System.Drawing.Point(184, 32)
        Me.btnDrugSearchClear.Size = New System.Drawing.Size(52, 20)
        Me.btnDrugSearchClear.Text = "Clear"
        '
        'btnDrugSearchGo
        '
        Me.btnDrugSearchGo.Enabled = False
        Me.btnDrugSearchGo.Location = New System.Drawing.Point(184, 8)
        Me.btnDrugSearchGo.Size = New System.Drawing.Size(52, 22)
        Me.btnDrugSearchGo.Text = "Search"
        '
        'txtDrugSearch
        '
        Me.txtDrugSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtDrugSearch.Location = New System.Drawing.Point(48, 8)
        Me.txtDrugSearch.Size = New System.Drawing.Size(132, 22)
        Me.txtDrugSearch.Text = ""
        '
        'lblDrugSearch
        '
        Me.lblDrugSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDrugSearch.Location = New System.Drawing.Point(7, 8)
        Me.lblDrugSearch.Size = New System.Drawing.Size(40, 20)
        Me.lblDrugSearch.Text = "Drug:"
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.chkDiscontinued)
        Me.pnlAdvanced.Controls.Add(Me.pnlDrug)
        Me.pnlAdvanced.Controls.Add(Me.pnlRx)
        Me.pnlAdvanced.Location = New System.Drawing.Point(4, 56)
        Me.pnlAdvanced.Size = New System.Drawing.Size(232, 184)
        Me.pnlAdvanced.Visible = False
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.chkDiscontinued.Location = New System.Drawing.Point(53, 58)
        Me.chkDiscontinued.Size = New System.Drawing.Size(140, 16)
        Me.chkDiscontinued.Text = "Include discontinued?"
        '
        'pnlDrug
        '
        Me.pnlDrug.Controls.Add(Me.rdoDrugBoth)
        Me.pnlDrug.Controls.Add(Me.rdoDrugNondrug)
        Me.pnlDrug.Controls.Add(Me.rdoDrugDrug)
        Me.pnlDrug.Controls.Add(Me.lblDrug)
        Me.pnlDrug.Location = New System.Drawing.Point(4, 30)
        Me.pnlDrug.Size = New System.Drawing.Size(224, 20)
        '
        'rdoDrugBoth
        '
        Me.rdoDrugBoth.Checked = True
        Me.rdoDrugBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugBoth.Location = New System.Drawing.Point(176, 2)
        Me.rdoDrugBoth.Size = New System.Drawing.Size(44, 16)
        Me.rdoDrugBoth.Text = "Both"
        '
        'rdoDrugNondrug
        '
        Me.rdoDrugNondrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugNondrug.Location = New System.Drawing.Point(102, 2)
        Me.rdoDrugNondrug.Size = New System.Drawing.Size(70, 16)
        Me.rdoDrugNondrug.Text = "Non-drug"
        '
        'rdoDrugDrug
        '
        Me.rdoDrugDrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoDrugDrug.Location = New System.Drawing.Point(49, 2)
        Me.rdoDrugDrug.Size = New System.Drawing.Size(47, 16)
        Me.rdoDrugDrug.Text = "Drug"
        '
        'lblDrug
        '
        Me.lblDrug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDrug.Location = New System.Drawing.Point(2, 2)
        Me.lblDrug.Size = New System.Drawing.Size(40, 16)
        Me.lblDrug.Text = "Drug:"
        '
        'pnlRx
        '
        Me.pnlRx.Controls.Add(Me.rdoRxBoth)
        Me.pnlRx.Controls.Add(Me.rdoRxOTC)
        Me.pnlRx.Controls.Add(Me.rdoRxRx)
        Me.pnlRx.Controls.Add(Me.lblRx)
        Me.pnlRx.Location = New System.Drawing.Point(4, 4)
        Me.pnlRx.Size = New System.Drawing.Size(224, 20)
        '
        'rdoRxBoth
        '
        Me.rdoRxBoth.Checked = True
        Me.rdoRxBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxBoth.Location = New System.Drawing.Point(176, 2)
        Me.rdoRxBoth.Size = New System.Drawing.Size(44, 16)
        Me.rdoRxBoth.Text = "Both"
        '
        'rdoRxOTC
        '
        Me.rdoRxOTC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxOTC.Location = New System.Drawing.Point(102, 2)
        Me.rdoRxOTC.Size = New System.Drawing.Size(60, 16)
        Me.rdoRxOTC.Text = "OTC"
        '
        'rdoRxRx
        '
        Me.rdoRxRx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.rdoRxRx.Location = New System.Drawing.Point(49, 2)
        Me.rdoRxRx.Size = New System.Drawing.Size(52, 16)
        Me.rdoRxRx.Text = "Rx"
        '
        'lblRx
        '
        Me.lblRx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRx.Location = New System.Drawing.Point(2, 2)
        Me.lblRx.Size = New System.Drawing.Size(40, 16)
        Me.lblRx.Text = "Rx:"
        '
        'lbxDrugSearch
        '
        Me.lbxDrugSearch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxDrugSearch.Location = New System.Drawing.Point(4, 56)
        Me.lbxDrugSearch.SelectedRow = -1
        Me.lbxDrugSearch.Size = New System.Drawing.Size(232, 184)
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnScreen
        '
        Me.btnScreen.Location = New System.Drawing.Point(78, 244)
        Me.btnScreen.Size = New System.Drawing.Size(80, 20)
        Me.btnScreen.Text = "Drug Check"

    End Sub

End Class
