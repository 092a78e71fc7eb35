Imports System.IO
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Menu

''' <summary>
''' Shown when an update is available. It offers to install now, to show desktop update directions,
''' or to exit.
''' </summary>
Public Class frmUpdateNotify
    Implements RENBEBEX.Classes.Menu.IMenuExitOnly

    Public Shared Sub DisplayForm()

        RENBEBEX.Classes.FormRunner.DisplayForm(GetType(frmUpdateNotify))

    End Sub

    Private ReadOnly Property UpdateExePath() As String
        Get
            Return String.Format("{0}\SigmaCare_Update.exe", Classes.Setup.AppPath)
        End Get
    End Property
    Private ReadOnly Property CurrentUpdateExePath() As String
        Get
            Return String.Format("{0}\SigmaCare_Update_Current.exe", Classes.Setup.AppPath)
        End Get
    End Property
    ''' <summary>
    ''' A newly delivered SigmaCare_Update.exe replaces any existing SigmaCare_Update_Current.exe.
    ''' The old file is deleted first because File.Move fails when the target exists, and
    ''' File.Delete does nothing when the file is missing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'if the program file was downloaded by ActiveSync (directly to the program directory),
        '  it was unzipped as a file called SigmaCare_Update.exe - move it to the persistant storage area
        If File.Exists(UpdateExePath) Then
            'If PDA can't directly write to the program directory, overwrite any existing update executable
            File.Delete(CurrentUpdateExePath)
            'move the executable to the persistant storage area so it can be re-run after reset
            File.Move(UpdateExePath, CurrentUpdateExePath)
        End If
    End Sub

    Private Sub btnUpdateAS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateAS.Click
        FormLock()
        Classes.FormRunner.DisplayForm(GetType(frmUpdateManual))

    End Sub

    Private Sub btnUpdateLater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateLater.Click
        Dim rc As DialogResult
        rc = MessageBox.Show("The update will not be performed and the application will be closed.", _
            "Exit Application", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button2)
        ' Cancel is the default button, and choosing it leaves the form open and unlocked.
        If rc = DialogResult.OK Then
            FormLock()
            Classes.Session.Logout()
        End If
    End Sub


    Private Sub btnUpdateNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateNow.Click
        ' The form is locked before the updater starts so the buttons can't be used again. The
        ' updater receives UpdateURL as its argument, and the session is logged out afterwards.
        ' The full path (separators mended on Mono) makes the updater's folder its own base.
        FormLock()
        System.Diagnostics.Process.Start(Path.GetFullPath(CurrentUpdateExePath), Classes.Setup.UpdateURL)
        Classes.Session.Logout()
    End Sub
End Class
