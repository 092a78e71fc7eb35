Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Comm

''' <summary>
''' Captures ink on pnlSign twice: into bmp for display and into vsSignature for sending. Continue
''' stays disabled until at least one stroke is finished.
''' </summary>
Public Class frmDAW
    Inherits FormExt
    Implements IMenuExitOnly, FormTypes.IFormPreDisplay

#Region "Class Varaibles/Constants"
    Private bCaptureFlag As Boolean 'indicator
    Private iOldX, iOldY As Integer 'coordinates
    Private bmp As Bitmap
    Private gfx As Graphics
    Private penDraw As Pen
    Private vsSignature As VectSig
#End Region

#Region "Custom and Built in event handlers"
    'codes for handling the customsignature capture control
    Public Sub New()
        MyBase.New()
        'this call required for the windows forms designer
        InitializeComponent()

        'In ctor after InitializeComponent
        vsSignature = New VectSig
        ' The bitmap is sized to pnlSign so Paint can draw it at 0,0 unscaled; resizing the panel
        ' afterwards would leave the two out of step.
        bmp = New Bitmap(Me.pnlSign.Size.Width, Me.pnlSign.Size.Height)
        gfx = Graphics.FromImage(bmp)
        penDraw = New Pen(Color.Blue)
        bCaptureFlag = False

        ' ClearSignature uses vsSignature, bmp and gfx, so it must run after all three are
        ' created. It paints the white background and the signature line.
        ClearSignature()

    End Sub

    'takes the current signature and erases everything on it
    Private Sub ClearSignature()
        'clear the signature
        vsSignature.Clear()

        'ready to draw a new signature
        gfx.FillRectangle(Brushes.White, 0, 0, bmp.Size.Width, bmp.Size.Height)

        'draw the signature line
        Dim iGraphY As Integer = CInt(bmp.Size.Height * 0.7)
        gfx.DrawLine(Pens.Gray, 10, iGraphY, bmp.Size.Width - 10, iGraphY)

        'redraw the panel with the signature
        Me.pnlSign.Invalidate()

        'gray out the continue button until something is signed
        Me.btnContinue.Enabled = False
    End Sub

    'redraws the signature panel
    Private Sub pnlSign_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSign.Paint
        ' Paint only copies the bitmap, so ink that is not drawn into gfx never appears.
        e.Graphics.DrawImage(bmp, 0, 0)
    End Sub

    'codes for handling the custom signature capture control
    Private Sub pnlSign_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseDown
        bCaptureFlag = True
        iOldX = e.X
        iOldY = e.Y
        ' The first point is recorded on MouseDown, so a tap with no movement still adds a point.
        vsSignature.AddPoint(New Point(e.X, e.Y))
    End Sub

    'codes for handling the custom signature capture control
    Private Sub pnlSign_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseMove
        ' Moves without a pressed stylus are ignored.
        If (bCaptureFlag) Then
            ' Each move draws one segment from the last point and repaints only its bounding box.
            ' The +1 keeps a straight vertical or horizontal segment from being zero wide; (10,5)
            ' to (10,20) repaints a 1x16 area at (10,5).
            Dim iNewX, iNewY As Integer
            iNewX = e.X
            iNewY = e.Y

            ' Add Point to Signature vector
            vsSignature.AddPoint(New Point(e.X, e.Y))

            ' Draw new line with graphics object
            gfx.DrawLine(penDraw, iOldX, iOldY, iNewX, iNewY)

            ' Paint portion of image
            Me.pnlSign.Invalidate(New Rectangle(Math.Min(iNewX, iOldX), _
                                          Math.Min(iNewY, iOldY), _
                                      System.Math.Abs(iOldX - iNewX) + 1, _
                                      System.Math.Abs(iOldY - iNewY) + 1))
            ' The next segment starts where this one ended, so the stroke stays joined.
            iOldX = iNewX
            iOldY = iNewY
        End If

    End Sub

    'codes for handling the custom signature capture control
    Private Sub pnlSign_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseUp
        ' Any completed stroke, even a single tap, enables Continue.
        bCaptureFlag = False

        'enable the ability to continue back to the main server menu
        Me.btnContinue.Enabled = True

        'terminate the current line so no more lines will be concatentated with it
        vsSignature.AddBreak()

    End Sub

    Private Sub PerformSessionStoreInkImage()

        ' Prepare for transaction, show hourglass
        PrepareForTrans()

        Dim trans As New Transaction("SessionStoreInkImage", 5, 3)
        trans.setParameter(2, 1)
        trans.setParameter(3, Session.DAW_Token)
        ' The vector data is sent as a hex string; the bitmap is only for display.
        trans.setParameter(4, vsSignature.HexString)

        trans.setParamIn(5, New ParamList(1, 11))

        trans.run(Me, AddressOf SessionStoreInkImageResponse)

    End Sub

    Private Sub SessionStoreInkImageResponse(ByVal trans As Transaction)

        ' The wait state ends before the result is checked, so it ends on both paths.
        FinishedTrans()

        If (trans.getErrorCode = "0") Then

            ' Set next phase of login
            frmLogin.GoToNextLoginForm(trans.getIntParameter(3, 0))

        Else
            ' Transaction error
            If (trans.getErrorText <> "") Then
                ' The ink is not cleared on failure, so Continue can resend the same signature.
                FormUnlock()
                MsgBox(trans.getErrorText, MsgBoxStyle.Exclamation, "Transaction Error")
            Else
                FormUnlock()
                MsgBox("Unknown Error Code " & trans.getErrorCode, _
                       MsgBoxStyle.Exclamation, "Transaction Error")
            End If
        End If

    End Sub

    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        'draw a border around the panal object that is used to sign the DAW signature
        With Me.pnlSign
            ' Drawn on the form one pixel outside the panel. For a panel at (8,120) sized 224x80,
            ' the border runs from (7,119) to (232,200).
            e.Graphics.DrawRectangle(Pens.Gray, .Location.X - 1, .Location.Y - 1, .Size.Width + 1, .Size.Height + 1)
        End With

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearSignature()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        PerformSessionStoreInkImage()
    End Sub

    Public Sub PreDisplay() Implements FormTypes.IFormPreDisplay.PreDisplay
        ' Replaces the designer text with the current Session.DAW_Token.
        lblMessage.Text = "The state requires you to handwrite " & Session.DAW_Token & " when requiring the pharmacy to dispense brand drugs."
    End Sub
#End Region

End Class
