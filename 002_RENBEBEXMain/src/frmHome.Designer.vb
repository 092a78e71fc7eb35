Partial Class frmHome
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents pictResidentInfo As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictADT As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictCNA As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents lblNotChartedValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessagesValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNotCharted As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMessages As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCNANotDocValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCNANotDoc As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCNADueValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCNADue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents pnlMessages As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pictCensus As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictMessages As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictReferences As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictAdminRecord As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictTranscribed As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents tabHome As System.Windows.Forms.TabPage

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Do not modify the following code with the code editor.  If you do
    'this may cause problems with the forms designer.
    Private Sub InitializeComponent()
    Me.tabHome = New System.Windows.Forms.TabPage
    Me.pictTranscribed = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictReferences = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictAdminRecord = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictMessages = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictCensus = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pnlMessages = New RENBEBEX.Classes.Controls.PanelExt
    Me.lblCNADue = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblCNADueValue = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblCNANotDoc = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblCNANotDocValue = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblMessages = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblNotCharted = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblMessagesValue = New RENBEBEX.Classes.Controls.LabelExt
    Me.lblNotChartedValue = New RENBEBEX.Classes.Controls.LabelExt
    Me.pictCNA = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictADT = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.pictResidentInfo = New RENBEBEX.Classes.Controls.PictureBoxExt
    Me.tabMain = New System.Windows.Forms.TabControl
    Me.tabHome.SuspendLayout()
    Me.pnlMessages.SuspendLayout()
    Me.tabMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'tabHome
    '
    Me.tabHome.Controls.Add(Me.pictTranscribed)
    Me.tabHome.Controls.Add(Me.pictReferences)
    Me.tabHome.Controls.Add(Me.pictAdminRecord)
    Me.tabHome.Controls.Add(Me.pictMessages)
    Me.tabHome.Controls.Add(Me.pictCensus)
    Me.tabHome.Controls.Add(Me.pnlMessages)
    Me.tabHome.Controls.Add(Me.pictCNA)
    Me.tabHome.Controls.Add(Me.pictADT)
    Me.tabHome.Controls.Add(Me.pictResidentInfo)
    Me.tabHome.Location = New System.Drawing.Point(0, 0)
    Me.tabHome.Name = "tabHome"
    Me.tabHome.Size = New System.Drawing.Size(240, 244)
    Me.tabHome.Text = "Home"
    '
    'pictTranscribed
    '
    Me.pictTranscribed.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictTranscribed.ImageName = "ButtonTranscription.gif"
    Me.pictTranscribed.Location = New System.Drawing.Point(84, 113)
    Me.pictTranscribed.Name = "pictTranscribed"
    Me.pictTranscribed.Size = New System.Drawing.Size(66, 60)
    Me.pictTranscribed.TabIndex = 9
    Me.pictTranscribed.TagNumber = 0
    '
    'pictReferences
    '
    Me.pictReferences.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictReferences.ImageName = "ButtonReferences.gif"
    Me.pictReferences.Location = New System.Drawing.Point(7, 179)
    Me.pictReferences.Name = "pictReferences"
    Me.pictReferences.Size = New System.Drawing.Size(66, 60)
    Me.pictReferences.TabIndex = 8
    Me.pictReferences.TagNumber = 0
    '
    'pictAdminRecord
    '
    Me.pictAdminRecord.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictAdminRecord.ImageName = "ButtonAdminRecord.gif"
    Me.pictAdminRecord.Location = New System.Drawing.Point(84, 179)
    Me.pictAdminRecord.Name = "pictAdminRecord"
    Me.pictAdminRecord.Size = New System.Drawing.Size(66, 60)
    Me.pictAdminRecord.TabIndex = 12
    Me.pictAdminRecord.TagNumber = 0
    '
    'pictMessages
    '
    Me.pictMessages.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictMessages.ImageName = "ButtonMessages.gif"
    Me.pictMessages.Location = New System.Drawing.Point(7, 113)
    Me.pictMessages.Name = "pictMessages"
    Me.pictMessages.Size = New System.Drawing.Size(66, 60)
    Me.pictMessages.TabIndex = 7
    Me.pictMessages.TagNumber = 0
    '
    'pictCensus
    '
    Me.pictCensus.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictCensus.ImageName = "ButtonCensus.gif"
    Me.pictCensus.Location = New System.Drawing.Point(7, 47)
    Me.pictCensus.Name = "pictCensus"
    Me.pictCensus.Size = New System.Drawing.Size(66, 60)
    Me.pictCensus.TabIndex = 6
    Me.pictCensus.TagNumber = 0
    '
    'pnlMessages
    '
    Me.pnlMessages.BackColor = System.Drawing.Color.Transparent
    Me.pnlMessages.BorderColor = System.Drawing.Color.Transparent
    Me.pnlMessages.Controls.Add(Me.lblCNADue)
    Me.pnlMessages.Controls.Add(Me.lblCNADueValue)
    Me.pnlMessages.Controls.Add(Me.lblCNANotDoc)
    Me.pnlMessages.Controls.Add(Me.lblCNANotDocValue)
    Me.pnlMessages.Controls.Add(Me.lblMessages)
    Me.pnlMessages.Controls.Add(Me.lblNotCharted)
    Me.pnlMessages.Controls.Add(Me.lblMessagesValue)
    Me.pnlMessages.Controls.Add(Me.lblNotChartedValue)
    Me.pnlMessages.Location = New System.Drawing.Point(2, 3)
    Me.pnlMessages.Name = "pnlMessages"
    Me.pnlMessages.Size = New System.Drawing.Size(228, 40)
    '
    'lblCNADue
    '
    Me.lblCNADue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCNADue.Location = New System.Drawing.Point(114, 22)
    Me.lblCNADue.Name = "lblCNADue"
    Me.lblCNADue.Size = New System.Drawing.Size(78, 16)
    Me.lblCNADue.TabIndex = 20
    Me.lblCNADue.Text = "CNA Due:"
    '
    'lblCNADueValue
    '
    Me.lblCNADueValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCNADueValue.Location = New System.Drawing.Point(192, 22)
    Me.lblCNADueValue.Name = "lblCNADueValue"
    Me.lblCNADueValue.Size = New System.Drawing.Size(33, 16)
    Me.lblCNADueValue.TabIndex = 21
    '
    'lblCNANotDoc
    '
    Me.lblCNANotDoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCNANotDoc.Location = New System.Drawing.Point(2, 22)
    Me.lblCNANotDoc.Name = "lblCNANotDoc"
    Me.lblCNANotDoc.Size = New System.Drawing.Size(78, 16)
    Me.lblCNANotDoc.TabIndex = 17
    Me.lblCNANotDoc.Text = "CNA Not Doc:"
    '
    'lblCNANotDocValue
    '
    Me.lblCNANotDocValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblCNANotDocValue.Location = New System.Drawing.Point(81, 22)
    Me.lblCNANotDocValue.Name = "lblCNANotDocValue"
    Me.lblCNANotDocValue.Size = New System.Drawing.Size(33, 16)
    Me.lblCNANotDocValue.TabIndex = 18
    '
    'lblMessages
    '
    Me.lblMessages.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblMessages.Location = New System.Drawing.Point(3, 4)
    Me.lblMessages.Name = "lblMessages"
    Me.lblMessages.Size = New System.Drawing.Size(78, 16)
    Me.lblMessages.TabIndex = 0
    Me.lblMessages.Text = "Messages:"
    '
    'lblNotCharted
    '
    Me.lblNotCharted.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblNotCharted.Location = New System.Drawing.Point(114, 4)
    Me.lblNotCharted.Name = "lblNotCharted"
    Me.lblNotCharted.Size = New System.Drawing.Size(78, 16)
    Me.lblNotCharted.TabIndex = 2
    Me.lblNotCharted.Text = "Not Charted:"
    '
    'lblMessagesValue
    '
    Me.lblMessagesValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblMessagesValue.Location = New System.Drawing.Point(81, 4)
    Me.lblMessagesValue.Name = "lblMessagesValue"
    Me.lblMessagesValue.Size = New System.Drawing.Size(33, 16)
    Me.lblMessagesValue.TabIndex = 8
    '
    'lblNotChartedValue
    '
    Me.lblNotChartedValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.lblNotChartedValue.Location = New System.Drawing.Point(193, 4)
    Me.lblNotChartedValue.Name = "lblNotChartedValue"
    Me.lblNotChartedValue.Size = New System.Drawing.Size(33, 16)
    Me.lblNotChartedValue.TabIndex = 10
    '
    'pictCNA
    '
    Me.pictCNA.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictCNA.ImageName = "ButtonCNAAssignments.gif"
    Me.pictCNA.Location = New System.Drawing.Point(160, 47)
    Me.pictCNA.Name = "pictCNA"
    Me.pictCNA.Size = New System.Drawing.Size(66, 60)
    Me.pictCNA.TabIndex = 2
    Me.pictCNA.TagNumber = 0
    '
    'pictADT
    '
    Me.pictADT.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictADT.ImageName = "ButtonADT.gif"
    Me.pictADT.Location = New System.Drawing.Point(84, 47)
    Me.pictADT.Name = "pictADT"
    Me.pictADT.Size = New System.Drawing.Size(66, 60)
    Me.pictADT.TabIndex = 3
    Me.pictADT.TagNumber = 0
    '
    'pictResidentInfo
    '
    Me.pictResidentInfo.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
    Me.pictResidentInfo.ImageName = "ButtonResidentInfo.gif"
    Me.pictResidentInfo.Location = New System.Drawing.Point(160, 113)
    Me.pictResidentInfo.Name = "pictResidentInfo"
    Me.pictResidentInfo.Size = New System.Drawing.Size(66, 60)
    Me.pictResidentInfo.TabIndex = 5
    Me.pictResidentInfo.TagNumber = 0
    '
    'tabMain
    '
    Me.tabMain.Controls.Add(Me.tabHome)
    Me.tabMain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
    Me.tabMain.Location = New System.Drawing.Point(0, 0)
    Me.tabMain.Name = "tabMain"
    Me.tabMain.SelectedIndex = 0
    Me.tabMain.Size = New System.Drawing.Size(240, 270)
    Me.tabMain.TabIndex = 2
    '
    'frmHome
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.ClientSize = New System.Drawing.Size(240, 267)
    Me.Controls.Add(Me.tabMain)
    Me.Name = "frmHome"
    Me.Text = "Home"
    Me.tabHome.ResumeLayout(False)
    Me.pnlMessages.ResumeLayout(False)
    Me.tabMain.ResumeLayout(False)
    Me.ResumeLayout(False)

    End Sub

End Class
