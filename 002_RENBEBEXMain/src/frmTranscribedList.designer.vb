Imports RENBEBEX.Classes.Controls

Partial Class frmTranscribedList
    Inherits FormExt

    Friend WithEvents cbxFrom As ComboBoxExt
    Friend WithEvents lblFrom As LabelExt
    Friend WithEvents cbxUnit As ComboBoxExt
    Friend WithEvents lblUnit As LabelExt
    Friend WithEvents cbxOrders As ComboBoxExt
    Friend WithEvents lblOrders As LabelExt
    Friend WithEvents btnNext As ButtonExt
    Friend WithEvents btnBack As ButtonExt
    Friend WithEvents lbxResidents As ListBoxExt
    Friend WithEvents btnSearch As ButtonExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbxFrom = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblFrom = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxUnit = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblUnit = New RENBEBEX.Classes.Controls.LabelExt
        Me.cbxOrders = New RENBEBEX.Classes.Controls.ComboBoxExt
        Me.lblOrders = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lbxResidents = New RENBEBEX.Classes.Controls.ListBoxExt
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt
        '
        'frmTranscribedList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lbxResidents)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.cbxFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cbxUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.cbxOrders)
        Me.Controls.Add(Me.lblOrders)
        Me.Text = "Transcribed Orders"
        '
        'cbxFrom
        '
        Me.cbxFrom.ListBoxHeight = 60
        Me.cbxFrom.Location = New System.Drawing.Point(48, 52)
        Me.cbxFrom.SelectedRow = 0
        Me.cbxFrom.Size = New System.Drawing.Size(128, 21)
        Me.cbxFrom.Visible = False
        '
        'lblFrom
        '
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblFrom.Location = New System.Drawing.Point(4, 56)
        Me.lblFrom.Size = New System.Drawing.Size(56, 14)
        Me.lblFrom.Text = "From:"
        Me.lblFrom.Visible = False
        '
        'cbxUnit
        '
        Me.cbxUnit.Enabled = False
        Me.cbxUnit.ListBoxHeight = 60
        Me.cbxUnit.Location = New System.Drawing.Point(48, 28)
        Me.cbxUnit.SelectedRow = 0
        Me.cbxUnit.Size = New System.Drawing.Size(188, 21)
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblUnit.Location = New System.Drawing.Point(4, 32)
        Me.lblUnit.Size = New System.Drawing.Size(56, 14)
        Me.lblUnit.Text = "Unit:"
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
        'lbxResidents
        '
        Me.lbxResidents.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxResidents.Location = New System.Drawing.Point(4, 76)
        Me.lbxResidents.SelectedRow = -1
        Me.lbxResidents.Size = New System.Drawing.Size(232, 164)
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(180, 52)
        Me.btnSearch.Size = New System.Drawing.Size(56, 20)
        Me.btnSearch.Text = "Search"

    End Sub
End Class
