Partial Class frmDrugScreenResult
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnNew = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.btnDetails = New RENBEBEX.Classes.Controls.ButtonExt()
        Me.txtDetails = New System.Windows.Forms.TextBox()
        Me.lbxResults = New RENBEBEX.Classes.Controls.ListBoxExt()
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(btnNew)
        Me.Controls.Add(btnBack)
        Me.Controls.Add(btnDetails)
        Me.Controls.Add(txtDetails)
        Me.Controls.Add(lbxResults)
        Me.Text = "Drug Check Results"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(183, 244)
        Me.btnNew.Size = New System.Drawing.Size(53, 20)
        Me.btnNew.Text = "New"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(53, 20)
        Me.btnBack.Text = "Back"
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(183, 220)
        Me.btnDetails.Size = New System.Drawing.Size(53, 20)
        Me.btnDetails.Text = "Details"
        '
        'txtDetails
        '
        Me.txtDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtDetails.ForeColor = System.Drawing.Color.Black
        Me.txtDetails.Location = New System.Drawing.Point(4, 4)
        Me.txtDetails.Multiline = True
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails.Size = New System.Drawing.Size(232, 208)
        Me.txtDetails.Text = ""
        Me.txtDetails.Visible = False
        '
        'lbxResults
        '
        Me.lbxResults.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.lbxResults.Location = New System.Drawing.Point(4, 4)
        Me.lbxResults.SelectedRow = -1
        Me.lbxResults.Size = New System.Drawing.Size(232, 208)
        Me.lbxResults.Text = ""
    End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	'Do not modify it using the code editor.
	Friend WithEvents btnNew As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents btnDetails As RENBEBEX.Classes.Controls.ButtonExt
	Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    Friend WithEvents lbxResults As RENBEBEX.Classes.Controls.ListBoxExt
#End Region
End Class
