''' <summary>
''' Lets the user draw a signature on a panel and sends it as an order ink image. Mouse down starts
''' a stroke. Each move while the button is held draws a blue segment onto an offscreen bitmap and
''' records the point in vsSignature. Mouse up records a stroke break and enables Continue. The
''' panel's Paint handler only copies the bitmap to the screen. Continue sends the signature's hex
''' string in a transaction. A result code of "0" closes the form, and any other code shows an error
''' box.
''' </summary>
Public Class frmOrderDAW
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuSession

    Private bCaptureFlag As Boolean
    Private iOldX As Integer
    Private iOldY As Integer

    Private bmp As Bitmap
    Private gfx As Graphics
    Private penDraw As Pen
    Private vsSignature As RENBEBEX.Classes.VectSig

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        vsSignature = New RENBEBEX.Classes.VectSig

        ' The bitmap is sized to the panel once, at construction, so drawing outside that size is
        ' not kept.
        bmp = New Bitmap(pnlSign.Size.Width, pnlSign.Size.Height)
        gfx = Graphics.FromImage(bmp)
        penDraw = New Pen(Color.Blue)

        bCaptureFlag = False

        ' Must run after gfx exists, since it paints the blank background and baseline into the
        ' bitmap.
        ClearSignature()

    End Sub

    Private Sub ClearSignature()

        ' Clear the signature
        vsSignature.Clear()

        ' Clear the image in the panel
        gfx.FillRectangle(Brushes.White, 0, 0, bmp.Size.Width, bmp.Size.Height)

        '' Draw the line
        Dim m As Integer = bmp.Size.Height * 0.7
        ' The baseline sits at 70% of the height. For example, a 100-pixel-high bitmap gives y =
        ' 70, drawn from x = 10 to width - 10.
        gfx.DrawLine(Pens.Gray, 10, m, bmp.Size.Width - 10, m)

        pnlSign.Invalidate()

        ' Continue stays disabled until at least one stroke is finished by MouseUp.
        btnContinue.Enabled = False

    End Sub

    Private Sub pnlSign_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSign.Paint
        e.Graphics.DrawImage(bmp, 0, 0)
    End Sub

    Private Sub pnlSign_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseDown

        bCaptureFlag = True

        iOldX = e.X
        iOldY = e.Y

        vsSignature.AddPoint(New Point(e.X, e.Y))

    End Sub

    Private Sub pnlSign_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseMove

        If bCaptureFlag Then

            Dim iNewX As Integer
            Dim iNewY As Integer

            iNewX = e.X
            iNewY = e.Y

            vsSignature.AddPoint(New Point(e.X, e.Y))

            gfx.DrawLine(penDraw, iOldX, iOldY, iNewX, iNewY)

            ' Only the segment's bounding box is repainted. The +1 keeps a straight horizontal or
            ' vertical segment from having zero size: (5,5) to (8,5) gives x 5, y 5, width 4,
            ' height 1.
            pnlSign.Invalidate(New Rectangle(Math.Min(iNewX, iOldX), _
                                             Math.Min(iNewY, iOldY), _
                                             Math.Abs(iOldX - iNewX) + 1, _
                                             Math.Abs(iOldY - iNewY) + 1))

            ' The current point becomes the start of the next segment.
            iOldX = iNewX
            iOldY = iNewY

        End If

    End Sub

    Private Sub pnlSign_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlSign.MouseUp

        ' Ends the stroke, so moves without the button held draw nothing.
        bCaptureFlag = False

        ' Enable the Continue button
        btnContinue.Enabled = True

        'Add break point in the sig array
        vsSignature.AddBreak()

    End Sub


    Private Sub PerformOrderStoreInkImage()

        PrepareForTrans()

        Dim oTrans As RENBEBEX.Classes.Comm.Transaction

        oTrans = New RENBEBEX.Classes.Comm.Transaction("OrderStoreInkImage", 5, 3)

        oTrans.setParameter(2, 1)
        oTrans.setParameter(3, RENBEBEX.Classes.Session.DAW_Token)
        ' Sends the recorded points, including stroke breaks, as hex text.
        oTrans.setParameter(4, vsSignature.HexString)

        oTrans.run(Me, AddressOf OrderStoreInkImageResponse)

    End Sub

    Private Sub OrderStoreInkImageResponse(ByVal trans As RENBEBEX.Classes.Comm.Transaction)

        ' Runs before the result is checked, so PrepareForTrans is undone on success and on
        ' failure.
        FinishedTrans()

        If trans.getErrorCode = "0" Then

            ' Successful
            Me.Close()

        ElseIf trans.getErrorText <> "" Then
            MsgBox(trans.getErrorText, MsgBoxStyle.Exclamation, "Transaction Error")
        Else

            ' Report error -- add more cases as needed
            MsgBox("Unknown Error Code " & trans.getErrorCode, MsgBoxStyle.Exclamation, "Transaction Error")

        End If

    End Sub

    Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Draws on the form, one pixel outside the panel on each side, because the outline spans
        ' width + 1 pixels from X - 1.
        Dim oPoint = pnlSign.Location
        Dim oSize = pnlSign.Size

        ' Panel has no border, so draw one around it
        e.Graphics.DrawRectangle(Pens.Gray, oPoint.X - 1, oPoint.Y - 1, _
                                                      oSize.Width + 1, oSize.Height + 1)

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearSignature()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        PerformOrderStoreInkImage()
    End Sub
End Class
