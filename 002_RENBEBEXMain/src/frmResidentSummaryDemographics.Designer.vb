Imports RENBEBEX.Classes

Partial Public Class frmResidentSummaryDemographics
    Inherits Classes.Controls.FormExt

#Region " Windows Form Designer generated code "

#Region " Controls "

    Friend WithEvents pictDemographics As Classes.Controls.PictureBoxExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents pictDiagnosis As Classes.Controls.PictureBoxExt
    Friend WithEvents pictEmployer As Classes.Controls.PictureBoxExt
    Friend WithEvents pictInsurance As Classes.Controls.PictureBoxExt
    Friend WithEvents pictGuarantor As Classes.Controls.PictureBoxExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.pictDemographics = New Classes.Controls.PictureBoxExt
        Me.pictEmployer = New Classes.Controls.PictureBoxExt
        Me.pictInsurance = New Classes.Controls.PictureBoxExt
        Me.pictGuarantor = New Classes.Controls.PictureBoxExt
        Me.btnBack = New Classes.Controls.ButtonExt

        '
        'pictDemographics
        '
        Me.pictDemographics.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictDemographics.ImageName = "ButtonDemographics.gif"
        Me.pictDemographics.Location = New System.Drawing.Point(11, 39)
        Me.pictDemographics.Size = New System.Drawing.Size(66, 60)
        '
        'pictEmployer
        '
        Me.pictEmployer.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictEmployer.ImageName = "ButtonEmployer.gif"
        Me.pictEmployer.Location = New System.Drawing.Point(87, 39)
        Me.pictEmployer.Size = New System.Drawing.Size(66, 60)
        '
        'pictInsurance
        '
        Me.pictInsurance.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictInsurance.ImageName = "ButtonInsurance.gif"
        Me.pictInsurance.Location = New System.Drawing.Point(164, 39)
        Me.pictInsurance.Size = New System.Drawing.Size(66, 60)
        '
        'pictGuarantor
        '
        Me.pictGuarantor.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictGuarantor.ImageName = "ButtonGuarantor.gif"
        Me.pictGuarantor.Location = New System.Drawing.Point(11, 103)
        Me.pictGuarantor.Size = New System.Drawing.Size(66, 60)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(192, 244)
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.Text = "Back"
        '
        'frmResidentSummaryDemographics
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pictInsurance)
        Me.Controls.Add(Me.pictGuarantor)
        Me.Controls.Add(Me.pictEmployer)
        Me.Controls.Add(Me.pictDemographics)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Resident Summary"

    End Sub

#End Region

End Class
