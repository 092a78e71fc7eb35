' Hub screen for admissions, transfers and discharges: each picture click runs a small helper that
' calls FormLock and then moves on. Admissions opens frmAdmissions through FormRunner, while
' Transfer and Discharge both open the resident search with "Next" and the action name, so one
' search form serves both flows.
Imports RENBEBEX.Classes
Imports RENBEBEX.Classes.FormTypes
Imports RENBEBEX.Classes.VeryBasicTypes
Imports RENBEBEX.Classes.Controls
Imports RENBEBEX.Classes.Toolbar
Imports RENBEBEX.Classes.Menu
Imports RENBEBEX.Classes.Reference
Imports RENBEBEX.Classes.Comm

Partial Public Class frmADT
    Implements IMenuStandard
    Implements IToolbarHome

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub pictAdmissions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAdmissions.Click
        Admissions()
    End Sub
    Private Sub Admissions()
        FormLock()
        FormRunner.DisplayForm(GetType(frmAdmissions))
    End Sub

    Private Sub pictTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictTransfer.Click
        Transfer()
    End Sub
    Private Sub Transfer()
        FormLock()
        ' The second argument tells the shared search form which action follows, here "Transfer"
        ' and in Discharge "Discharge".
        frmResidentSearch.DisplayResidentSearchForm("Next", "Transfer")
    End Sub

    Private Sub pictDischarge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictDischarges.Click
        Discharge()
    End Sub
    Private Sub Discharge()
        FormLock()
        frmResidentSearch.DisplayResidentSearchForm("Next", "Discharge")
    End Sub

End Class
