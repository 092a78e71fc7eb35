Imports RENBEBEX.Classes

Partial Public Class frmResidentSummaryContacts
    Inherits Classes.Controls.FormExt

#Region " Windows Form Designer generated code "

#Region " Controls "

    Friend WithEvents pictPrivatePhysician As Classes.Controls.PictureBoxExt
    Friend WithEvents pictContacts As Classes.Controls.PictureBoxExt
    Friend WithEvents ResidentBar As Classes.Controls.ResidentBar
    Friend WithEvents pictDiagnosis As Classes.Controls.PictureBoxExt
    Friend WithEvents btnBack As Classes.Controls.ButtonExt
#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.ResidentBar = New Classes.Controls.ResidentBar
        Me.pictPrivatePhysician = New Classes.Controls.PictureBoxExt
        Me.pictContacts = New Classes.Controls.PictureBoxExt
        Me.btnBack = New Classes.Controls.ButtonExt

        '
        'pictPrivatePhysician
        '
        Me.pictPrivatePhysician.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictPrivatePhysician.ImageName = "ButtonPrivatePhysician.gif"
        Me.pictPrivatePhysician.Location = New System.Drawing.Point(87, 39)
        Me.pictPrivatePhysician.Size = New System.Drawing.Size(66, 60)
        '
        'pictContacts
        '
        Me.pictContacts.BackColorDown = System.Drawing.Color.FromArgb(CType(127, Byte), CType(189, Byte), CType(221, Byte))
        Me.pictContacts.ImageName = "ButtonResidentContacts.gif"
        Me.pictContacts.Location = New System.Drawing.Point(11, 39)
        Me.pictContacts.Size = New System.Drawing.Size(66, 60)
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(192, 244)
        Me.btnBack.Size = New System.Drawing.Size(44, 20)
        Me.btnBack.Text = "Back"
        '
        'frmResidentSummaryContacts
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pictPrivatePhysician)
        Me.Controls.Add(Me.pictContacts)
        Me.Controls.Add(Me.ResidentBar)
        Me.Text = "Resident Summary"

    End Sub

#End Region

End Class
