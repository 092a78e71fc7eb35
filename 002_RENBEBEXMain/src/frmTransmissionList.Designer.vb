Imports RENBEBEX.Classes.Controls

Partial Class frmTransmissionList
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents btnSearch As ButtonExt
    Friend WithEvents lbxBatches As ListBoxExt
    Friend WithEvents btnNext As ButtonExt
    Friend WithEvents btnBack As ButtonExt
    Friend WithEvents cbxFrom As ComboBoxExt
    Friend WithEvents lblFrom As LabelExt
    Friend WithEvents lblOrders As LabelExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSearch = New ButtonExt
        Me.lbxBatches = New ListBoxExt
        Me.btnNext = New ButtonExt
        Me.btnBack = New ButtonExt
        Me.cbxFrom = New ComboBoxExt
        Me.lblFrom = New LabelExt
        Me.cbxOrders = New ComboBoxExt
        Me.lblOrders = New LabelExt

        '
        'frmTransmissionList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lbxBatches)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.cbxFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cbxOrders)
        Me.Controls.Add(Me.lblOrders)
        Me.Text = "Transmission Log"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(180, 28)
        Me.btnSearch.Size = New System.Drawing.Size(56, 20)
        Me.btnSearch.Text = "Search"
        '
        'lbxBatches
        '
        Me.lbxBatches.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxBatches.Location = New System.Drawing.Point(4, 52)
        Me.lbxBatches.SelectedRow = -1
        Me.lbxBatches.Size = New System.Drawing.Size(232, 188)
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'cbxFrom
        '
        Me.cbxFrom.ListBoxHeight = 60
        Me.cbxFrom.Location = New System.Drawing.Point(48, 28)
        Me.cbxFrom.SelectedRow = 0
        Me.cbxFrom.Size = New System.Drawing.Size(128, 21)
        Me.cbxFrom.Visible = False
        '
        'lblFrom
        '
        Me.lblFrom.Enabled = False
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFrom.Location = New System.Drawing.Point(4, 32)
        Me.lblFrom.Size = New System.Drawing.Size(56, 14)
        Me.lblFrom.Text = "From:"
        '
        'cbxOrders
        '
        Me.cbxOrders.ListBoxHeight = 60
        Me.cbxOrders.Location = New System.Drawing.Point(48, 4)
        Me.cbxOrders.SelectedRow = 0
        Me.cbxOrders.Size = New System.Drawing.Size(188, 21)
        '
        'lblOrders
        '
        Me.lblOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrders.Location = New System.Drawing.Point(4, 8)
        Me.lblOrders.Size = New System.Drawing.Size(56, 14)
        Me.lblOrders.Text = "Orders:"

    End Sub
    Friend WithEvents cbxOrders As ComboBoxExt
#End Region

End Class
