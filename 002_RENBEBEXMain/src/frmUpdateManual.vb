Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu

Public Class frmUpdateManual
    Implements RENBEBEX.Classes.Menu.IMenuExitOnly

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Logs out directly, without locking the form first.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        RENBEBEX.Classes.Session.Logout()

    End Sub

    ''' <summary>
    ''' Locks the form before returning to frmUpdateNotify.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'lock form


        FormLock()
        'return to the update form
        Classes.FormRunner.DisplayForm(GetType(frmUpdateNotify))

    End Sub
End Class
