' Captures a handwritten signature on a panel and sends it with an "OrderStoreInkImage"
' transaction. Mouse down, drag and up draw blue strokes into an off-screen bitmap that the panel
' repaints from. The same points are recorded in vsSignature, with a break added after each
' stroke. Clearing resets both the bitmap and the recorded points and disables Continue until a
' stroke is finished. The form closes only when the transaction's error code is "0".
Imports System.Drawing.Drawing2D

Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Comm
Imports RENBEBEX.Classes.Menu


Public Class frmOrderSignature
    Inherits FormExt
    Implements IMenuSession


    ''' <summary>
    ''' In practice, True only between MouseDown and MouseUp on the panel; MouseMove ignores pointer
    ''' movement while it is False.
    ''' </summary>
    Private bCaptureFlag As Boolean   'true = captureFirst, false = capturing

    Private iOldX As Integer
    Private iOldY As Integer

    Private bmp As Bitmap
    Private gfx As Graphics
    Private penDraw As Pen

    Private vsSignature As VectSig

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        vsSignature = New VectSig()
        ' The bitmap is sized once from the panel here, so later panel resizes are not reflected
        ' in it.
        bmp = New Bitmap(pnlSign.Size.Width, pnlSign.Size.Height)
        gfx = Graphics.FromImage(bmp)
        penDraw = New Pen(Color.Blue)

        bCaptureFlag = False

        ClearSignature()
    End Sub


    Private Sub ClearSignature()
        vsSignature.Clear()

        gfx.FillRectangle(Brushes.White, 0, 0, bmp.Size.Width, bmp.Size.Height)
        Dim iLineX As Integer = 10
        ' The guide line sits at 70% of the height, e.g. height 100 gives y = 70 from x = 10 to
        ' width - 10.
        Dim iLineY As Integer = bmp.Size.Height * 0.7
        gfx.DrawLine(Pens.Gray, iLineX, iLineY, bmp.Size.Width - iLineX, iLineY)

        pnlSign.Invalidate()

        btnContinue.Enabled = False
    End Sub

    Private Sub pnlSign_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlSign.Paint

        e.Graphics.DrawImage(bmp, 0, 0)
    End Sub

    Private Sub pnlSign_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pnlSign.MouseDown

        bCaptureFlag = True

        iOldX = e.X
        iOldY = e.Y

        vsSignature.AddPoint(New Point(e.X, e.Y))
    End Sub

    Private Sub pnlSign_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pnlSign.MouseMove

        If bCaptureFlag = True Then

            Dim iNewX As Integer = e.X
            Dim iNewY As Integer = e.Y

            vsSignature.AddPoint(New Point(e.X, e.Y))

            gfx.DrawLine(penDraw, iOldX, iOldY, iNewX, iNewY)

            ' Only the new segment's bounding box is repainted; the +1 keeps a flat segment such
            ' as (5,8) to (9,8) visible as the rectangle (5,8,5,1).
            pnlSign.Invalidate(New Rectangle(Math.Min(iNewX, iOldX), _
                                Math.Min(iNewY, iOldY), _
                                Math.Abs(iOldX - iNewX) + 1, _
                                Math.Abs(iOldY - iNewY) + 1))

            iOldX = iNewX
            iOldY = iNewY
        End If
    End Sub


    Private Sub pnlSign_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pnlSign.MouseUp

        bCaptureFlag = False

        ' A plain click with no drag also enables Continue, because MouseDown already recorded a
        ' point.
        btnContinue.Enabled = True

        vsSignature.AddBreak()
    End Sub

    Private Sub PerformOrderStoreInkImage()
        PrepareForTrans()
        Dim trans As New Transaction("OrderStoreInkImage", 5, 3)

        trans.setParameter(2, 0)
        trans.setParameter(3, "")
        ' The recorded strokes are sent as vsSignature's hex string in parameter 4.
        trans.setParameter(4, vsSignature.HexString)

        trans.run(Me, AddressOf OrderStoreInkImageResponse)
    End Sub

    Private Sub OrderStoreInkImageResponse(ByVal trans As Transaction)
        FinishedTrans()
        ' Success leaves the If and reaches Close; each error shows a message and exits, keeping
        ' the form open for another attempt.
        If trans.getErrorCode() = "0" Then

        ElseIf trans.getErrorText() <> "" Then
            MsgBox(trans.getErrorText(), MsgBoxStyle.Exclamation, "Transaction Error")
            Exit Sub

        Else
            MsgBox("Unknown Error Code " + trans.getErrorCode(), MsgBoxStyle.Exclamation _
                , "Transaction Error")
            Exit Sub

        End If

        Close()

    End Sub


    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim p As Point = pnlSign.Location
        Dim s As Size = pnlSign.Size

        ' The border is drawn on the form one pixel outside the panel, because the panel's own
        ' area is covered by the bitmap.
        e.Graphics.DrawRectangle(Pens.Gray, p.X - 1, p.Y - 1, s.Width + 1, s.Height + 1)
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearSignature()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        PerformOrderStoreInkImage()
    End Sub
End Class
