Imports RENBEBEX.Classes


Partial Class frmProgressNoteList
    Inherits Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar()
        Me.lbxProgNotes = New RENBEBEX.Classes.Controls.ListBoxExt()
        Me.btnNext = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnSearch = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.cmbDateType = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.lblDateType = New System.Windows.Forms.Label()
        Me.cmbDiscipline = New RENBEBEX.Classes.Controls.ComboBoxExt()
        Me.lblDiscipline = New System.Windows.Forms.Label()
        '
        'frmProgressNoteList
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.cmbDateType)
        Me.Controls.Add(Me.lblDateType)
        Me.Controls.Add(Me.cmbDiscipline)
        Me.Controls.Add(Me.lblDiscipline)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lbxProgNotes)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Progress Notes"
        '
        'lbxProgNotes
        '
        Me.lbxProgNotes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxProgNotes.Location = New System.Drawing.Point(4, 80)
        Me.lbxProgNotes.Size = New System.Drawing.Size(232, 160)
        Me.lbxProgNotes.SelectedRow = -1
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnNext.Location = New System.Drawing.Point(184, 244)
        Me.btnNext.Size = New System.Drawing.Size(52, 20)
        Me.btnNext.Enabled = False
        Me.btnNext.Text = "Next"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Control
        Me.btnSearch.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnSearch.Location = New System.Drawing.Point(180, 52)
        Me.btnSearch.Size = New System.Drawing.Size(56, 22)
        Me.btnSearch.Text = "Search"
        '
        'cmbDateType
        '
        Me.cmbDateType.ListBoxHeight = 78
        Me.cmbDateType.Location = New System.Drawing.Point(72, 52)
        Me.cmbDateType.SelectedRow = 0
        Me.cmbDateType.Size = New System.Drawing.Size(101, 22)
        '
        'lblDateType
        '
        Me.lblDateType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDateType.ForeColor = System.Drawing.Color.Gray
        Me.lblDateType.Location = New System.Drawing.Point(7, 56)
        Me.lblDateType.Size = New System.Drawing.Size(67, 16)
        Me.lblDateType.Text = "Notes for:"
        '
        'cmbDiscipline
        '
        Me.cmbDiscipline.ListBoxHeight = 120
        Me.cmbDiscipline.Location = New System.Drawing.Point(72, 27)
        Me.cmbDiscipline.SelectedRow = -1
        Me.cmbDiscipline.Size = New System.Drawing.Size(164, 22)
        '
        'lblDiscipline
        '
        Me.lblDiscipline.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDiscipline.ForeColor = System.Drawing.Color.Gray
        Me.lblDiscipline.Location = New System.Drawing.Point(7, 31)
        Me.lblDiscipline.Size = New System.Drawing.Size(65, 16)
        Me.lblDiscipline.Text = "Discipline:"

    End Sub

#End Region

#Region " Form Control Declarations "

    Friend WithEvents ResidentBar As Controls.ResidentBar
    Friend WithEvents btnNext As Controls.ButtonExt
    Friend WithEvents btnBack As Controls.ButtonExt
    Friend WithEvents lbxProgNotes As Controls.ListBoxExt
    Friend WithEvents btnSearch As Controls.ButtonExt
    Friend WithEvents cmbDateType As Controls.ComboBoxExt
    Friend WithEvents lblDateType As System.Windows.Forms.Label
    Friend WithEvents cmbDiscipline As Controls.ComboBoxExt
    Friend WithEvents lblDiscipline As System.Windows.Forms.Label

#End Region

End Class
