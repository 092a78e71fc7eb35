' Captures a handwritten signature with the mouse and sends it to the server. Each stroke is drawn
' into an off-screen bitmap, which the panel's Paint handler copies to the screen. The same points
' and stroke breaks are recorded in a VectSig. The mouse handlers share the capture flag and the
' last point, so each move draws a segment from the previous point. Continue is enabled only after
' a mouse-up and disabled again by Clear. It sends VectSig.HexString in a transaction, and a
' successful response moves on to the next login form.
Option Explicit On
Option Strict On

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Menu
Public Class frmSignature
  Inherits FormExt
  Implements IMenuExitOnly

#Region " Attributes "
  Private bCaptureFlag As Boolean
  Private iOldX As Integer
  Private iOldY As Integer
  Private bmp As Bitmap
  Private gfx As Graphics
  Private penDraw As System.Drawing.Pen
  Private vsSignature As VectSig
#End Region

#Region " Construction "
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    vsSignature = New VectSig
    ' The bitmap is sized to the panel once, at construction, so the drawing area is fixed from
    ' then on.
    bmp = New Bitmap(pnlSign.Size.Width, pnlSign.Size.Height)
    gfx = Graphics.FromImage(bmp)
    penDraw = New Pen(Color.Blue)

    bCaptureFlag = False

    ClearSignature()
  End Sub

#End Region

#Region " Functionality "
#Region " Form Signature "
  Private Sub ClearSignature()
    Dim iYPos As Integer

    vsSignature.Clear()
    gfx.FillRectangle(Brushes.White, 0, 0, bmp.Size.Width, bmp.Size.Height)
    ' Draws the baseline at 70% of the height. For example, a 100-pixel-high panel gets a line at
    ' y=70, running from x=10 to width-10.
    iYPos = CInt(bmp.Size.Height * 0.7)
    gfx.DrawLine(Pens.Gray, 10, iYPos, bmp.Size.Width - 10, iYPos)
    pnlSign.Invalidate()
    Me.btnContinue.Enabled = False
  End Sub

  Private Sub pnlSign_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSign.Paint
    e.Graphics.DrawImage(bmp, 0, 0)
  End Sub

  Private Sub pnlSign_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseDown
    bCaptureFlag = True
    iOldX = e.X
    iOldY = e.Y
    ' Pressing the button starts a stroke, and its first point is recorded even though no line is
    ' drawn yet.
    vsSignature.AddPoint(New Point(e.X, e.Y))
  End Sub

  Private Sub pnlSign_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseMove
    Dim bValidLoc As Boolean

    ' A point is valid from 0 to width-1 and from 0 to height-1, which matches the bitmap's pixel
    ' range.
    If e.X < 0 Then
      bValidLoc = False
    ElseIf e.X >= pnlSign.Size.Width Then
      bValidLoc = False
    ElseIf e.Y < 0 Then
      bValidLoc = False
    ElseIf e.Y >= pnlSign.Size.Height Then
      bValidLoc = False
    Else
      bValidLoc = True
    End If

    ' Leaving the panel ends the stroke with a break. Moving back inside with the button down starts
    ' a new stroke at that point; moves without it (a mouse hovering) draw nothing.
    If bCaptureFlag Then
      If bValidLoc Then
        vsSignature.AddPoint(New Point(e.X, e.Y))
        gfx.DrawLine(penDraw, iOldX, iOldY, e.X, e.Y)
        ' Repaints only the segment's bounding box. The +1 covers both endpoints: old (10,20) to
        ' new (13,18) gives a 4×3 rectangle at (10,18).
        pnlSign.Invalidate(New Rectangle(Math.Min(e.X, iOldX), Math.Min(e.Y, iOldY), Math.Abs(iOldX - e.X) + 1, Math.Abs(iOldY - e.Y) + 1))
        iOldX = e.X
        iOldY = e.Y
      Else
        bCaptureFlag = False
        vsSignature.AddBreak()
      End If
    Else
      If bValidLoc AndAlso e.Button <> MouseButtons.None Then
        bCaptureFlag = True
        iOldX = e.X
        iOldY = e.Y
        vsSignature.AddPoint(New Point(e.X, e.Y))
      End If
    End If
  End Sub

  Private Sub pnlSign_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseUp
    bCaptureFlag = False
    ' Any completed press enables Continue, even a single click.
    Me.btnContinue.Enabled = True
    vsSignature.AddBreak()
  End Sub
#End Region

#Region " PerformSessionStoreInkImage "
  Private Sub PerformSessionStoreInkImage()
    Dim trans As Transaction

    PrepareForTrans()
    trans = New Transaction("SessionStoreInkImage", 5, 3)
    trans.setParameter(2, CType(0, Integer))
    trans.setParameter(3, "")
    ' Only the vector data is sent. The bitmap is used only for what is shown on screen.
    trans.setParameter(4, vsSignature.HexString)
    trans.setParamIn(5, New ParamList(1, 11))
    trans.run(Me, New TransactionEvent(AddressOf SessionStoreInkImageResponse))

  End Sub

  Private Sub SessionStoreInkImageResponse(ByVal trans As Transaction)
    FinishedTrans()
    ' The empty success branch falls through to the navigation at the end. Each error branch
    ' unlocks the form and exits so the user can retry.
    If trans.getErrorCode() = "0" Then
    Else
      If trans.getErrorText() <> "" Then
        FormUnlock()
        MsgBox(trans.getErrorText, MsgBoxStyle.Exclamation, "Transaction Error")
        Exit Sub
      Else
        FormUnlock()
        MsgBox("Unknown Error Code " & trans.getErrorCode, MsgBoxStyle.Exclamation, "Transaction Error")
        Exit Sub
      End If
    End If
    frmLogin.GoToNextLoginForm(trans.getIntParameter(3, 0))
  End Sub
#End Region

#End Region

#Region " Control Handlers "
  Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    With pnlSign
      ' Draws a gray border on the form one pixel outside the panel. DrawRectangle covers width+1
      ' pixels, so it spans from X-1 to X+Width.
      e.Graphics.DrawRectangle(Pens.Gray, .Location.X - 1, .Location.Y - 1, .Size.Width + 1, .Size.Height + 1)
    End With
  End Sub

  Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
    ClearSignature()
  End Sub


  Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
    PerformSessionStoreInkImage()
  End Sub


#End Region

End Class
