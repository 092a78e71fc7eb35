' Acts as a menu screen under the resident summary for a resident's demographic details. It routes
' to the demographics, employer, insurance or guarantor screens, or back to the summary.
' Demographics and guarantor are opened by type through FormRunner, while employer and insurance
' use their own DisplayForm(True) entry points. Each handler calls FormLock on this form before
' showing the next one. A scanned resident barcode switches the current resident and opens the
' summary only when the resident is active.
Option Strict On
Option Explicit On 

Imports RENBEBEX.Classes

Partial Public Class frmResidentSummaryDemographics
    Implements Classes.Menu.IMenuStandard, Classes.FormTypes.IFormReusable, Classes.Toolbar.IToolbarHome, Classes.Toolbar.IToolbarChangeResident, IBarcodeFormResident

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.FormLock()
        Main.frmResidentSummary.DisplayForm()
    End Sub

    Private Sub pictDemographics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictDemographics.Click
        Demographics()
    End Sub

    Private Sub Demographics()
        Me.FormLock()
        FormRunner.DisplayForm(GetType(frmResidentDemographics))
    End Sub

    Private Sub pictEmployer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictEmployer.Click
        Employer()
    End Sub

    Private Sub Employer()
        Me.FormLock()
        frmEmployerList.DisplayForm(True)
    End Sub

    Private Sub pictInsurance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictInsurance.Click
        Insurance()
    End Sub

    Private Sub Insurance()
        Me.FormLock()
        frmInsuranceList.DisplayForm(True)
    End Sub

    ''' <summary>
    ''' Unlike the other picture buttons, the guarantor click does its work inline instead of
    ''' through a private helper, but it keeps the same lock-then-display order.
    ''' </summary>
    Private Sub pictGuarantor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictGuarantor.Click
        Me.FormLock()
        FormRunner.DisplayForm(GetType(frmResidentGuarantor))
    End Sub

#Region " Barcode processing "

    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        ' Any status other than "0" shows the warning and calls FinishedTrans without changing
        ' clsResident.Current.
        If Resident.Resident_Status <> "0" Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            Me.FinishedTrans()
        Else
            clsResident.Current = Resident
            frmResidentSummary.DisplayForm()
        End If
    End Sub

#End Region

#Region " IFormReusable implementation - Empty since this form is always reloaded on every load "

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

#End Region

End Class
