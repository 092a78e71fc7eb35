Partial Public Class frmSignature

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
#Region " Windows Form Designer generated code "
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents pnlSign As System.Windows.Forms.Panel
  Friend WithEvents btnContinue As RENBEBEX.Classes.Controls.ButtonExt
  Friend WithEvents btnClear As RENBEBEX.Classes.Controls.ButtonExt
  Friend WithEvents pictLogo As RENBEBEX.Classes.Controls.PictureBoxExt
  Friend WithEvents lblMessage As RENBEBEX.Classes.Controls.LabelExt
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.pictLogo = New RENBEBEX.Classes.Controls.PictureBoxExt
      Me.lblMessage = New RENBEBEX.Classes.Controls.LabelExt
      Me.pnlSign = New System.Windows.Forms.Panel
      Me.btnContinue = New RENBEBEX.Classes.Controls.ButtonExt
      Me.btnClear = New RENBEBEX.Classes.Controls.ButtonExt
      '
      'pictLogo
      '
      Me.pictLogo.ImageName = "ImageZenleZa_42.png"
      Me.pictLogo.Location = New System.Drawing.Point(8, 12)
      Me.pictLogo.Size = New System.Drawing.Size(42, 31)
      '
      'lblMessage
      '
      Me.lblMessage.BackColor = System.Drawing.Color.Gainsboro
      Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
      Me.lblMessage.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Wrap
      Me.lblMessage.Location = New System.Drawing.Point(56, 12)
      Me.lblMessage.Size = New System.Drawing.Size(176, 100)
      Me.lblMessage.Text = "Federal and State regulations require a handwritten signature on all transmitted o" & _
          "rders."
      '
      'pnlSign
      '
      Me.pnlSign.Location = New System.Drawing.Point(8, 120)
      Me.pnlSign.Size = New System.Drawing.Size(224, 80)
      '
      'btnContinue
      '
      Me.btnContinue.BackColor = System.Drawing.SystemColors.Control
      Me.btnContinue.BackColorDisabled = System.Drawing.SystemColors.Control
      Me.btnContinue.Enabled = False
      Me.btnContinue.Location = New System.Drawing.Point(152, 208)
      Me.btnContinue.Size = New System.Drawing.Size(80, 24)
      Me.btnContinue.Text = "Next"
      '
      'btnClear
      '
      Me.btnClear.BackColor = System.Drawing.SystemColors.Control
      Me.btnClear.BackColorDisabled = System.Drawing.SystemColors.Control
      Me.btnClear.Location = New System.Drawing.Point(8, 208)
      Me.btnClear.Size = New System.Drawing.Size(80, 24)
      Me.btnClear.Text = "Clear"
      '
      'frmSignature
      '
      Me.ClientSize = New System.Drawing.Size(240, 267)
      Me.Controls.Add(Me.pnlSign)
      Me.Controls.Add(Me.pictLogo)
      Me.Controls.Add(Me.btnClear)
      Me.Controls.Add(Me.btnContinue)
      Me.Controls.Add(Me.lblMessage)
      Me.Text = "Collect Signature"

  End Sub
#End Region

End Class
