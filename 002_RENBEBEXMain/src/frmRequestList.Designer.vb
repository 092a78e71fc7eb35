Imports RENBEBEX.Classes

Partial Class frmRequestList
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cbxView As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblView As RENBEBEX.Classes.Controls.LabelExt
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cbxView = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblView = New RENBEBEX.Classes.Controls.LabelExt
        Me.lbxResidents = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.pnlDetails = New RENBEBEX.Classes.Controls.PanelExt
        Me.lblOrdersValue = New System.Windows.Forms.Label
        Me.lblPhysicianValue = New System.Windows.Forms.Label
        Me.lblOrders = New System.Windows.Forms.Label
        Me.lblPhysician = New System.Windows.Forms.Label
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNew = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        Me.cbxPhys = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFrom = New RENBEBEX.Classes.Controls.LabelExt
        '
        'cbxView
        '
        Me.cbxView.ListBoxHeight = 60
        Me.cbxView.Location = New System.Drawing.Point(40, 4)
        Me.cbxView.SelectedRow = 0
        Me.cbxView.Size = New System.Drawing.Size(196, 21)
        '
        'lblView
        '
        Me.lblView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblView.Location = New System.Drawing.Point(4, 8)
        Me.lblView.Size = New System.Drawing.Size(40, 14)
        Me.lblView.Text = "View:"
        '
        'lbxResidents
        '
        Me.lbxResidents.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxResidents.Location = New System.Drawing.Point(4, 52)
        Me.lbxResidents.Size = New System.Drawing.Size(232, 152)
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.lblOrdersValue)
        Me.pnlDetails.Controls.Add(Me.lblPhysicianValue)
        Me.pnlDetails.Controls.Add(Me.lblOrders)
        Me.pnlDetails.Controls.Add(Me.lblPhysician)
        Me.pnlDetails.Location = New System.Drawing.Point(4, 208)
        Me.pnlDetails.Size = New System.Drawing.Size(232, 32)
        '
        'lblOrdersValue
        '
        Me.lblOrdersValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrdersValue.Location = New System.Drawing.Point(66, 16)
        Me.lblOrdersValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblPhysicianValue
        '
        Me.lblPhysicianValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysicianValue.Location = New System.Drawing.Point(66, 2)
        Me.lblPhysicianValue.Size = New System.Drawing.Size(164, 14)
        '
        'lblOrders
        '
        Me.lblOrders.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrders.ForeColor = System.Drawing.Color.Gray
        Me.lblOrders.Location = New System.Drawing.Point(2, 16)
        Me.lblOrders.Size = New System.Drawing.Size(62, 14)
        Me.lblOrders.Text = "Orders:"
        '
        'lblPhysician
        '
        Me.lblPhysician.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPhysician.ForeColor = System.Drawing.Color.Gray
        Me.lblPhysician.Location = New System.Drawing.Point(2, 2)
        Me.lblPhysician.Size = New System.Drawing.Size(62, 14)
        Me.lblPhysician.Text = "Physician:"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNew.Location = New System.Drawing.Point(60, 244)
        Me.btnNew.Size = New System.Drawing.Size(68, 20)
        Me.btnNew.Text = "Request"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(180, 28)
        Me.btnSearch.Size = New System.Drawing.Size(56, 20)
        Me.btnSearch.Text = "Search"
        '
        'cbxPhys
        '
        Me.cbxPhys.Enabled = False
        Me.cbxPhys.ListBoxHeight = 60
        Me.cbxPhys.Location = New System.Drawing.Point(40, 28)
        Me.cbxPhys.SelectedRow = 0
        Me.cbxPhys.Size = New System.Drawing.Size(136, 21)
        '
        'lblFrom
        '
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFrom.Location = New System.Drawing.Point(4, 32)
        Me.lblFrom.Size = New System.Drawing.Size(56, 14)
        Me.lblFrom.Text = "Phys:"
        '
        'frmRequestList
        '
        Me.ClientSize = New System.Drawing.Size(240, 269)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.cbxPhys)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lbxResidents)
        Me.Controls.Add(Me.cbxView)
        Me.Controls.Add(Me.lblView)
        Me.Text = "Order Review"

    End Sub
    Friend WithEvents lbxResidents As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents pnlDetails As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNew As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnNext As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblOrdersValue As System.Windows.Forms.Label
    Friend WithEvents lblPhysicianValue As System.Windows.Forms.Label
    Friend WithEvents lblOrders As System.Windows.Forms.Label
    Friend WithEvents lblPhysician As System.Windows.Forms.Label
    Friend WithEvents btnSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents cbxPhys As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblFrom As RENBEBEX.Classes.Controls.LabelExt
End Class
