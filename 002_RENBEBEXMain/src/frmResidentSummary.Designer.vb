Option Strict On
Option Explicit On 

Partial Class frmResidentSummary
    Inherits RENBEBEX.Classes.Controls.FormExt

    Friend WithEvents pictCNA As Classes.Controls.PictureBoxExt

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pictOrderHistory As Classes.Controls.PictureBoxExt
    Friend WithEvents pictContacts As Classes.Controls.PictureBoxExt
    Friend WithEvents pictDemographics As Classes.Controls.PictureBoxExt
    Friend WithEvents pictADTInfo As Classes.Controls.PictureBoxExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents pictProgressNote As Classes.Controls.PictureBoxExt
    Friend WithEvents pictAllergies As Classes.Controls.PictureBoxExt
    Friend WithEvents pictDiagnosis As Classes.Controls.PictureBoxExt
    Friend WithEvents pictMonitoring As Classes.Controls.PictureBoxExt
    Friend WithEvents pictAdminRecord As Classes.Controls.PictureBoxExt

    Private Sub InitializeComponent()
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.pictContacts = New Classes.Controls.PictureBoxExt
        Me.pictOrderHistory = New Classes.Controls.PictureBoxExt
        Me.pictDemographics = New Classes.Controls.PictureBoxExt
        Me.pictADTInfo = New Classes.Controls.PictureBoxExt
        Me.pictProgressNote = New Classes.Controls.PictureBoxExt
        Me.pictAllergies = New Classes.Controls.PictureBoxExt
        Me.pictDiagnosis = New Classes.Controls.PictureBoxExt
        Me.pictMonitoring = New Classes.Controls.PictureBoxExt
        Me.pictAdminRecord = New Classes.Controls.PictureBoxExt
        Me.pictCNA = New Classes.Controls.PictureBoxExt
        Me.SuspendLayout()
        '
        'ResidentBar
        '
        Me.ResidentBar.AutoFocus = True
        Me.ResidentBar.LabelLeft = 8
        Me.ResidentBar.Name = "ResidentBar"
        Me.ResidentBar.ResidentOverride = Nothing
        Me.ResidentBar.Size = New System.Drawing.Size(232, 20)
        Me.ResidentBar.TabIndex = 9
        '
        'pictContacts
        '
        Me.pictContacts.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictContacts.ImageName = "ButtonResidentContacts.gif"
        Me.pictContacts.Location = New System.Drawing.Point(164, 39)
        Me.pictContacts.Name = "pictContacts"
        Me.pictContacts.Size = New System.Drawing.Size(66, 60)
        Me.pictContacts.TabIndex = 6
        '
        'pictOrderHistory
        '
        Me.pictOrderHistory.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictOrderHistory.ImageName = "ButtonOrderHistory.gif"
        Me.pictOrderHistory.Location = New System.Drawing.Point(11, 168)
        Me.pictOrderHistory.Name = "pictOrderHistory"
        Me.pictOrderHistory.Size = New System.Drawing.Size(66, 60)
        Me.pictOrderHistory.TabIndex = 5
        '
        'pictDemographics
        '
        Me.pictDemographics.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictDemographics.ImageName = "ButtonDemographics.gif"
        Me.pictDemographics.Location = New System.Drawing.Point(11, 103)
        Me.pictDemographics.Name = "pictDemographics"
        Me.pictDemographics.Size = New System.Drawing.Size(66, 60)
        Me.pictDemographics.TabIndex = 7
        '
        'pictADTInfo
        '
        Me.pictADTInfo.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictADTInfo.ImageName = "ButtonADTInfo.gif"
        Me.pictADTInfo.Location = New System.Drawing.Point(11, 39)
        Me.pictADTInfo.Name = "pictADTInfo"
        Me.pictADTInfo.Size = New System.Drawing.Size(66, 60)
        Me.pictADTInfo.TabIndex = 8
        '
        'pictProgressNote
        '
        Me.pictProgressNote.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictProgressNote.ImageName = "ButtonProgressNote.gif"
        Me.pictProgressNote.Location = New System.Drawing.Point(87, 168)
        Me.pictProgressNote.Name = "pictProgressNote"
        Me.pictProgressNote.Size = New System.Drawing.Size(66, 60)
        Me.pictProgressNote.TabIndex = 4
        '
        'pictAllergies
        '
        Me.pictAllergies.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictAllergies.Enabled = False
        Me.pictAllergies.ImageName = "ButtonAllergies.gif"
        Me.pictAllergies.Location = New System.Drawing.Point(87, 39)
        Me.pictAllergies.Name = "pictAllergies"
        Me.pictAllergies.Size = New System.Drawing.Size(66, 60)
        Me.pictAllergies.TabIndex = 3
        Me.pictAllergies.Visible = False
        '
        'pictDiagnosis
        '
        Me.pictDiagnosis.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictDiagnosis.ImageName = "ButtonDiagnosis.gif"
        Me.pictDiagnosis.Location = New System.Drawing.Point(87, 103)
        Me.pictDiagnosis.Name = "pictDiagnosis"
        Me.pictDiagnosis.Size = New System.Drawing.Size(66, 60)
        Me.pictDiagnosis.TabIndex = 2
        '
        'pictMonitoring
        '
        Me.pictMonitoring.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictMonitoring.ImageName = "ButtonClinicalMonitor.gif"
        Me.pictMonitoring.Location = New System.Drawing.Point(164, 110)
        Me.pictMonitoring.Name = "pictMonitoring"
        Me.pictMonitoring.Size = New System.Drawing.Size(66, 56)
        Me.pictMonitoring.TabIndex = 1
        '
        'pictAdminRecord
        '
        Me.pictAdminRecord.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictAdminRecord.ImageName = "ButtonAdminRecord.gif"
        Me.pictAdminRecord.Location = New System.Drawing.Point(164, 170)
        Me.pictAdminRecord.Name = "pictAdminRecord"
        Me.pictAdminRecord.Size = New System.Drawing.Size(66, 58)
        Me.pictAdminRecord.TabIndex = 0
        '
        'pictCNA
        '
        Me.pictCNA.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictCNA.ImageName = "ButtonCNAAssignments.gif"
        Me.pictCNA.Location = New System.Drawing.Point(87, 39)
        Me.pictCNA.Name = "pictCNA"
        Me.pictCNA.Size = New System.Drawing.Size(66, 60)
        Me.pictCNA.TabIndex = 10
        Me.pictCNA.TagNumber = 0
        '
        'frmResidentSummary
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pictCNA)
        Me.Controls.Add(Me.pictAdminRecord)
        Me.Controls.Add(Me.pictMonitoring)
        Me.Controls.Add(Me.pictDiagnosis)
        Me.Controls.Add(Me.pictAllergies)
        Me.Controls.Add(Me.pictProgressNote)
        Me.Controls.Add(Me.pictOrderHistory)
        Me.Controls.Add(Me.pictContacts)
        Me.Controls.Add(Me.pictDemographics)
        Me.Controls.Add(Me.pictADTInfo)
        Me.Controls.Add(Me.ResidentBar)
        Me.Name = "frmResidentSummary"
        Me.Text = "Resident Summary"
        Me.ResumeLayout(False)

    End Sub
End Class
