Partial Class frmADT
    Inherits RENBEBEX.Classes.Controls.FormExt

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pictTransfer = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pictDischarges = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pictAdmissions = New RENBEBEX.Classes.Controls.PictureBoxExt
        Me.pictLogoHome = New RENBEBEX.Classes.Controls.PictureBoxExt
        '
        'pictTransfer
        '
        Me.pictTransfer.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictTransfer.ImageName = "ButtonTransfers.gif"
        Me.pictTransfer.Location = New System.Drawing.Point(164, 34)
        Me.pictTransfer.Size = New System.Drawing.Size(66, 60)
        '
        'pictDischarges
        '
        Me.pictDischarges.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictDischarges.ImageName = "ButtonDischarges.gif"
        Me.pictDischarges.Location = New System.Drawing.Point(88, 34)
        Me.pictDischarges.Size = New System.Drawing.Size(66, 60)
        '
        'pictAdmissions
        '
        Me.pictAdmissions.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.pictAdmissions.ImageAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        Me.pictAdmissions.ImageName = "ButtonAdmissions.gif"
        Me.pictAdmissions.Location = New System.Drawing.Point(12, 34)
        Me.pictAdmissions.Size = New System.Drawing.Size(66, 60)
        '
        'pictLogoHome
        '
        Me.pictLogoHome.ImageAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleCenter
        Me.pictLogoHome.ImageName = "ImageZenleZa_106.png"
        Me.pictLogoHome.Location = New System.Drawing.Point(2, 6)
        Me.pictLogoHome.Size = New System.Drawing.Size(236, 24)
        '
        'frmADT
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.pictLogoHome)
        Me.Controls.Add(Me.pictTransfer)
        Me.Controls.Add(Me.pictDischarges)
        Me.Controls.Add(Me.pictAdmissions)
        Me.Text = "ADT"

    End Sub

    Friend WithEvents pictTransfer As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictDischarges As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictAdmissions As RENBEBEX.Classes.Controls.PictureBoxExt
    Friend WithEvents pictLogoHome As RENBEBEX.Classes.Controls.PictureBoxExt

End Class
