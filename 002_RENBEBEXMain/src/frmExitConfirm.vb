Imports RENBEBEX.Classes

Public Class frmExitConfirm
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuExitOnly

    Private m_boolNoConn As Boolean

    Public Shared Sub DisplayExitConfirm(ByVal LoseData As Boolean, Optional ByVal Reconnection As Boolean = False)
        Dim frmrInfo As RENBEBEX.Classes.FormRunner = _
            RENBEBEX.Classes.FormRunner.CurrentFormRunner()
        ' The arguments are kept in a FormOpener instance because the handler signature only takes
        ' sender and e.
        frmrInfo.InvokeMethod(AddressOf (New FormOpener(LoseData, Reconnection)).Invoke)
    End Sub

    Private Class FormOpener

        Dim LoseData As Boolean
        Dim Reconnect As Boolean

        Public Sub New(ByVal LoseData As Boolean, Optional ByVal Reconnection As Boolean = False)
            Me.LoseData = LoseData
            Me.Reconnect = Reconnection
        End Sub

        Public Sub Invoke(ByVal sender As Object, ByVal e As System.EventArgs)
            'set up event to fire when form is displayed
            Dim frmrInfo As FormRunner = FormRunner.GetFormRunner(GetType(frmExitConfirm))
            frmrInfo.SetLastHandler(Classes.FormRunner.LastHandler.HideAndShow)
            ' Layout is done in the display callback, where the runner's form instance is
            ' available.
            frmrInfo.SetOnFormDisplay(AddressOf OnInfoFormDisplay)

            'display and handle form
            frmrInfo.DisplayForm()

        End Sub

        Private Sub OnInfoFormDisplay(ByVal formRunner As RENBEBEX.Classes.FormRunner)
            Dim frm As frmExitConfirm = DirectCast(formRunner.GetForm(), frmExitConfirm)
            ' Layout starts at 52, the designer's top for the reconnection label. With both labels
            ' shown, data loss goes at 52+28+8=88 and the buttons at 88+48+8+4=148; with neither,
            ' the buttons go at 56.
            Dim s As Integer = 52

            ' Stored so the Yes button can tell a cancelled reconnection from an ordinary exit.
            frm.m_boolNoConn = Reconnect

            'If we are cancelling a login - Display label for reconnection
            frm.lblReconnection.Visible = Reconnect
            If Reconnect Then
                'Calculate top location for label
                frm.lblReconnection.Location = New System.Drawing.Point(12, s)

                'Increment the location for the data loss label
                s += (frm.lblReconnection.Size.Height + 8)
            End If

            'If we are going to lose data - Display label for data loss
            frm.lblDataLoss.Visible = LoseData
            If LoseData Then
                'Calculate top location for label
                frm.lblDataLoss.Location = New System.Drawing.Point(12, s)

                'Increment the location for the yes and no buttons, leaving 4 px for space
                s += (frm.lblDataLoss.Size.Height + 8)
            End If

            'Calculate top location for buttons
            s += 4
            frm.btnYes.Location = New System.Drawing.Point(12, s)
            frm.btnNo.Location = New System.Drawing.Point(148, s)
        End Sub
    End Class

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' Confirming during a reconnection shuts the session down instead of logging out.
        If m_boolNoConn Then
            Session.Shutdown()
        Else
            Session.Logout(sender, e)
        End If
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        FormLock()
        Me.Close()
    End Sub
End Class
